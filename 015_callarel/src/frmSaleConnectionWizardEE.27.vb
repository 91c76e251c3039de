' Fetches upgrade pricing and offers for EE_NETWORK_ID through the network-integration web service
' and stores them as single-row tables in dsTariffAndOptions. It also holds helpers for proof
' data, the window title and the customer-panel save. GetPrice and FetchOffer each point the
' service at the URL in the eBusiness process row, then create netAuth and serAuth only when they
' are still Nothing, so the two methods share and reuse those form-level credentials. GetPrice
' fills tblGetPrice and closes the wizard on any error. FetchOffer runs the frmFetchOffer dialog,
' writes tblFetchOffer, sets the handset controls and may select a matching tariff. The proof
' helpers keep dtProofFieldValueClone and dtProofConnection in step with the proof grid.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Calritro.View.Customer
Imports Calritro.View.Common


Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

#Region " Methods Declaration "

#Region " Data Fetching "

    ''' <summary>
    ''' Asks the service for the SIM-only upgrade price of the number in txtPhoneNo and adds each
    ''' returned offer as a row of tblGetPrice in dsTariffAndOptions. Any service error or exception
    ''' shows its message and then closes the wizard through btnCancel_Click, so a caller cannot
    ''' count on the form staying open after this returns.
    ''' </summary>
    Private Sub GetPrice()

        Try
            cmbTariffSearch.Enabled = True
            ' The filter is built by concatenation, so EE_EBUSINESS_PROCESS_ID must render as a
            ' valid numeric literal; only the first matching row is used.
            Dim rows() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)
            If rows.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService
                ' Timeout is in milliseconds, so 600000 lets a call run up to ten minutes before
                ' it fails into the Catch below.
                service.Timeout = 600000
                service.Url = IIf(IsDBNull(rows(0)("AddressToSend")), "", rows(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(rows(0)("AddressToSend")), "", rows(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(rows(0)("LoginID")), "", rows(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(rows(0)("Password")), "", rows(0)("Password"))
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim NetworkDetail As DataSet
            ' netAuth is built only while it is Nothing, so the dealer credentials are fetched
            ' once and then reused by later calls of this method and FetchOffer. An empty
            ' tblNetworkIntegDetail makes Rows(0) throw, which lands in the Catch and closes the
            ' wizard.
            If (netAuth Is Nothing) Then
                NetworkDetail = Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)

                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = IIf(IsDBNull(NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")), "", NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName"))
                netAuth.Password = IIf(IsDBNull(NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")), "", NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("Password"))
                netAuth.DealerCode = IIf(IsDBNull(NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")), "", NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID"))
            End If

            ' serAuth is created once in the same way; the LoginID and Password strings are copied
            ' into it only at creation, so later changes to them do not reach it.
            If (serAuth Is Nothing) Then
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            Dim _controlPrice As New wsNetworkIntegration.UpgradeInfo
            ' Dealer comes from netAuth.UserName rather than the session dealer code, so netAuth
            ' must be set up above before this line.
            _controlPrice.Dealer = netAuth.UserName
            _controlPrice.ExternalTransactionID = strVendorTransactionID
            _controlPrice.Msisdn = txtPhoneNo.Text
            _controlPrice.HandsetOption = wsNetworkIntegration.HandsetOption.SimOnly

            Dim result As wsNetworkIntegration.BusinessObjectOutOfUpgradeInfo = service.GetUpgradePrice(EE_NETWORK_ID, _controlPrice, serAuth, netAuth)

            If Not result.IsError Then

                ' An empty list leaves any earlier tblGetPrice untouched, because the removal of
                ' the old table only happens inside the loop.
                If result.BusinessObjectList.Length > 0 Then
                    For Each Offer As wsNetworkIntegration.UpgradeInfo In result.BusinessObjectList
                        ' A fresh one-row table is made for each offer; merging it into the
                        ' dataset appends that row to tblGetPrice.
                        Dim _offerDetail As New DataTable("tblGetPrice")

                        _offerDetail.Columns.Add("OfferID", System.Type.GetType("System.String"))
                        _offerDetail.Columns.Add("FOCAmount", System.Type.GetType("System.Decimal"))
                        _offerDetail.Columns.Add("UpgradePremium", System.Type.GetType("System.Decimal"))
                        _offerDetail.Columns.Add("OfferValue", System.Type.GetType("System.Decimal"))
                        _offerDetail.Columns.Add("IsFreeOfCharge", System.Type.GetType("System.Boolean"))

                        Dim _newRow As DataRow = _offerDetail.NewRow
                        _newRow("OfferID") = Offer.Offer.OfferID
                        _newRow("FOCAmount") = Offer.Offer.FOCAmount
                        _newRow("UpgradePremium") = Offer.Offer.UpgradePremium
                        _newRow("OfferValue") = Offer.Offer.OfferValue
                        _newRow("IsFreeOfCharge") = Offer.Offer.PricePlan.IsFreeOfCharge
                        _offerDetail.Rows.Add(_newRow)

                        If dsTariffAndOptions Is Nothing Then
                            dsTariffAndOptions = New DataSet
                        End If

                        ' Merge would add rows to an existing tblGetPrice, so the old table is
                        ' dropped first. This is done on the first pass only, so every offer
                        ' in the list remains after the loop.
                        If dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso Offer Is result.BusinessObjectList(0) Then
                            dsTariffAndOptions.Tables.Remove("tblGetPrice")
                        End If
                        dsTariffAndOptions.Merge(_offerDetail)
                    Next
                End If
            ElseIf result.IsError Then
                MessageBox.Show(result.Status.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show("Connection wizard will be closed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Passing Nothing for sender and args reuses the Cancel handler to close the
                ' wizard.
                btnCancel_Click(Nothing, Nothing)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show("Connection wizard will be closed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnCancel_Click(Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmFetchOffer for the chosen number, then records the picked offer in tblFetchOffer,
    ''' updates the handset controls and the offer text, and selects the first matching tariff.
    ''' Exceptions are shown, but unlike GetPrice they leave the wizard open.
    ''' </summary>
    Private Sub FetchOffer()
        Try

            Dim rows() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)
            If rows.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService
                service.Timeout = 600000
                service.Url = IIf(IsDBNull(rows(0)("AddressToSend")), "", rows(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(rows(0)("AddressToSend")), "", rows(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(rows(0)("LoginID")), "", rows(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(rows(0)("Password")), "", rows(0)("Password"))
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim NetworkDetail As DataSet
            If (netAuth Is Nothing) Then
                NetworkDetail = Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, cSession.DealerCode)

                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = IIf(IsDBNull(NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName")), "", NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("UserName"))
                netAuth.Password = IIf(IsDBNull(NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("Password")), "", NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("Password"))
                netAuth.DealerCode = IIf(IsDBNull(NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID")), "", NetworkDetail.Tables("tblNetworkIntegDetail").Rows(0).Item("DealerID"))

            End If

            If (serAuth Is Nothing) Then
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If


            ' The vendor transaction ID fills both TransactionID and ExternalTransactionID.
            Dim _contractInfo As New wsNetworkIntegration.ContractInfo
            _contractInfo.TransactionID = strVendorTransactionID
            _contractInfo.ExternalTransactionID = strVendorTransactionID
            Dim _connInfoList As New List(Of wsNetworkIntegration.ConnectionInfo)
            Dim _connInfo As New wsNetworkIntegration.ConnectionInfo
            Dim _phonenumber As String = Nothing

            ' Upgrades take the number from the new-number box or from the existing-number combo,
            ' and other connection types use txtPhoneNo. If neither radio button is checked,
            ' MSISDN stays Nothing.
            If tConnectionType = mCommon.ConnectionTypes.UPGRADE Then

                If rbtNewPhoneNo.Checked = True Then
                    _phonenumber = txtNewPhoneNumber.Text
                ElseIf rbtExistingPhone.Checked = True Then

                    ' In edit mode the combo's text is used. Otherwise SelectedItem must be a
                    ' DataRowView with a PhoneNumber column, or the cast throws into the Catch.
                    If bIsEditConnection Then
                        _phonenumber = cmbCalritroExistingPhoneNo.Text
                    Else
                        Dim _row As DataRow = CType(cmbCalritroExistingPhoneNo.SelectedItem, DataRowView).Row
                        _phonenumber = CType(_row("PhoneNumber"), String)
                    End If

                End If

            Else
                _phonenumber = txtPhoneNo.Text
            End If
            _connInfo.MSISDN = _phonenumber
            _connInfoList.Add(_connInfo)
            _contractInfo.HandsetOption = wsNetworkIntegration.HandsetOption.SimOnly
            _contractInfo.ConnectionInfo = _connInfoList.ToArray()

            Dim fetchOFferFrm As New frmFetchOffer

            fetchOFferFrm.ServiceAuth = serAuth
            fetchOFferFrm.NetworkAuth = netAuth
            fetchOFferFrm.ContractInfo = _contractInfo
            fetchOFferFrm.NetworkID = EE_NETWORK_ID
            fetchOFferFrm.ApplyMRCThreshold = (ApplyMRCThreshold = "Y")
            ' The currency symbol is stripped before conversion, e.g. "£45.50" with symbol "£"
            ' becomes 45.50. Any other non-numeric text makes CType throw, so the dialog is never
            ' shown.
            fetchOFferFrm.MRC = CType(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, ""), Decimal)

            ' When no offer is held in memory but an earlier pick is stored in tblFetchOffer, an
            ' Offer carrying only that OfferID is rebuilt so the dialog can start from the earlier
            ' pick.
            If OutOfferInfo Is Nothing AndAlso dsTariffAndOptions IsNot Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblFetchOffer") AndAlso dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then

                OutOfferInfo = New wsNetworkIntegration.Offer
                OutOfferInfo.OfferID = CType(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("OfferID"), String)

            End If

            fetchOFferFrm.OfferInfo = OutOfferInfo
            ' The previous choice is kept so it can be put back if the new offer is rejected
            ' below.
            Dim _previousOffer As wsNetworkIntegration.Offer = OutOfferInfo

            fetchOFferFrm.StartPosition = FormStartPosition.CenterParent

            fetchOFferFrm.ShowDialog()
            ' Whatever the dialog leaves in OfferInfo replaces the held offer, including Nothing.
            ' Nothing after this runs unless the result has a PricePlan.
            OutOfferInfo = fetchOFferFrm.OfferInfo
            fetchOFferFrm.Dispose()

            If OutOfferInfo IsNot Nothing AndAlso OutOfferInfo.PricePlan IsNot Nothing Then
                ' The product code is PricePlan.Code, falling back to CurrentPricePlanCode and
                ' then to the literal "###" when both are empty. In VB a Nothing string compares
                ' equal to "", so a missing code also falls through to the next choice.
                Dim productRow() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & IIf(OutOfferInfo.PricePlan.Code = "", IIf(OutOfferInfo.CurrentPricePlanCode = "", "###", OutOfferInfo.CurrentPricePlanCode), OutOfferInfo.PricePlan.Code) & "'")

                ' If a handset is already picked (cmbPhoneSearch.Tag set), this exits before
                ' the offer is written to tblFetchOffer or txtOffer. OutOfferInfo already
                ' holds the new offer at this point, so the previous one is put back.
                If OutOfferInfo.IsHandSetAllowed = False Then
                    EnumHandsetOption = HandsetOption.SimOnly
                    If cmbPhoneSearch.Tag IsNot Nothing Then
                        MessageBox.Show("Selected offer can not have a handset.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        OutOfferInfo = _previousOffer
                        Exit Sub
                    End If
                Else
                    EnumHandsetOption = HandsetOption.OptionalSelection
                End If

                ' SIM-only offers lock the handset search and browse controls; other offers unlock
                ' them.
                If EnumHandsetOption = HandsetOption.SimOnly Then
                    cmbPhoneSearch.Enabled = False
                    btnPhoneBrowse.Enabled = False
                Else
                    cmbPhoneSearch.Enabled = True
                    btnPhoneBrowse.Enabled = True
                End If

                Dim _offerDetail As New DataTable("tblFetchOffer")

                _offerDetail.Columns.Add("OfferID", System.Type.GetType("System.String"))
                _offerDetail.Columns.Add("FOCAmount", System.Type.GetType("System.Decimal"))
                _offerDetail.Columns.Add("UpgradePremium", System.Type.GetType("System.Decimal"))
                _offerDetail.Columns.Add("OfferValue", System.Type.GetType("System.Decimal"))
                _offerDetail.Columns.Add("IsHandsetAllowed", System.Type.GetType("System.Boolean"))
                _offerDetail.Columns.Add("IsFreeOfCharge", System.Type.GetType("System.Boolean"))
                _offerDetail.Columns.Add("OfferDescription", System.Type.GetType("System.String"))
                _offerDetail.Columns.Add("Code", System.Type.GetType("System.String"))
                _offerDetail.Columns.Add("CurrentPricePlanCode", System.Type.GetType("System.String"))
                _offerDetail.Columns.Add("EarlyUpgradeFee", System.Type.GetType("System.Decimal"))

                Dim _newRow As DataRow = _offerDetail.NewRow
                _newRow("OfferID") = OutOfferInfo.OfferID
                _newRow("FOCAmount") = OutOfferInfo.FOCAmount
                _newRow("UpgradePremium") = OutOfferInfo.UpgradePremium
                _newRow("OfferValue") = OutOfferInfo.OfferValue
                _newRow("IsHandsetAllowed") = OutOfferInfo.IsHandSetAllowed
                _newRow("IsFreeOfCharge") = OutOfferInfo.IsFreeOfCharge
                _newRow("OfferDescription") = OutOfferInfo.OfferDescription
                _newRow("CurrentPricePlanCode") = OutOfferInfo.CurrentPricePlanCode
                _newRow("EarlyUpgradeFee") = OutOfferInfo.EarlyUpgradeFee
                ' EuFee is kept on the form for the offer text here and for lblOnOffCost below.
                EuFee = OutOfferInfo.EarlyUpgradeFee
                If OutOfferInfo.PricePlan IsNot Nothing Then
                    _newRow("Code") = If(OutOfferInfo.PricePlan.Code Is Nothing, "", OutOfferInfo.PricePlan.Code)
                End If

                ' Option Compare Text makes this match case-insensitive. Any other result text,
                ' including an empty one, appends the early upgrade fee to the offer ID.
                If txtCreditCheckResult.Text = "You are eligible for the Standard Upgrade" Then
                    txtOffer.Text = _newRow("OfferID")
                Else
                    txtOffer.Text = _newRow("OfferID") & " [ EU Fee : £ " & EuFee.ToString & " ] "
                End If

                ' bUpgradeAsOriginal is set to True only when the current price plan code equals
                ' the new offer ID; this method never sets it back to False.
                If OutOfferInfo.CurrentPricePlanCode IsNot Nothing Then
                    If OutOfferInfo.CurrentPricePlanCode = OutOfferInfo.OfferID Then
                        bUpgradeAsOriginal = True
                    End If
                End If


                _offerDetail.Rows.Add(_newRow)

                If dsTariffAndOptions Is Nothing Then
                    dsTariffAndOptions = New DataSet
                End If

                ' Replacing the table keeps tblFetchOffer at exactly one row, the latest offer,
                ' which is the row FetchOffer reads when OutOfferInfo is Nothing.
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    dsTariffAndOptions.Tables.Remove("tblFetchOffer")
                End If
                dsTariffAndOptions.Merge(_offerDetail)

                ' With no matching product the method stops here, so the tariff combo and
                ' lblOnOffCost keep their previous values.
                If productRow.Length = 0 Then Exit Sub

                cmbTariffSearch.Tag = Nothing
                ' The first product whose class has ConnectionTypeID 2 ends the loop, whether or
                ' not SearchDetails succeeds. A product with a null class ID is looked up as class
                ' 0.
                For Each Row As DataRow In productRow

                    Dim _productClassID As Integer = IIf(IsDBNull(Row("ProductClassID")), 0, Row("ProductClassID"))

                    Dim _row() As DataRow = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID= '" & _productClassID & "'")
                    If _row.Length > 0 Then
                        Dim _newConnectionTYpe As Integer = IIf(IsDBNull(_row(0)("ConnectionTypeID")), 0, _row(0)("ConnectionTypeID"))
                        If _newConnectionTYpe = 2 Then
                            If SearchDetails(CInt(Row("ProductID")), 0) Then
                                addTariff()
                                cmbTariffSearch.SelectedValue = Row("ProductID")
                            End If
                            Exit For
                        End If
                    End If

                Next
                ' The fee is formatted with two decimals, e.g. 30 shows as 30.00 and 0.5 as 0.50.
                lblOnOffCost.Text = EuFee.ToString("#0.00")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


#End Region

#Region " Proof Data Manipulation and Fetching "

    ''' <summary>
    ''' Merges tblProofFieldValue rows into dtProofFieldValueClone, keyed on ProofID and
    ''' ProofFieldID: a matching row gets the new ProofFieldValue and any other row is imported.
    ''' E.g. an incoming row with ProofID 5 and ProofFieldID 7 overwrites the value of the existing
    ''' 5/7 row instead of adding a second one. The clone takes its schema from the first dataset
    ''' that has the table, and a dataset without the table changes nothing.
    ''' </summary>
    Private Sub ProofFieldValueGlobal(ByVal dsProofField As DataSet)

        If dsProofField.Tables.Contains("tblProofFieldValue") = True Then

            If dtProofFieldValueClone Is Nothing Then
                dtProofFieldValueClone = dsProofField.Tables("tblProofFieldValue").Clone
            End If

            If dsProofField.Tables("tblProofFieldValue").Rows.Count > 0 Then
                Dim dr() As DataRow
                For Each row As DataRow In dsProofField.Tables("tblProofFieldValue").Rows
                    ' Only the first match is updated, so any duplicate pair already in the clone
                    ' keeps its old value.
                    dr = dtProofFieldValueClone.Select("ProofID = " & row("ProofID") & "AND ProofFieldID = " & row("ProofFieldID"))
                    If dr.Length > 0 Then
                        dr(0)("ProofFieldValue") = row("ProofFieldValue")
                    Else
                        dtProofFieldValueClone.ImportRow(row)
                    End If
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Resets the proof area for a new customer. ClearConnectionProofData runs last, so it checks
    ''' dtProofConnection against the grid as the earlier calls left it. Exceptions go to the
    ''' caller.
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
    ''' Resets the edit area to empty: no selected proof (iProofID 0), no image or name, and the
    ''' first proof type when the list has any.
    ''' </summary>
    Private Sub ClearProofEditArea()
        Try
            btnProofViewFullSize.Enabled = False
            iProofID = 0
            imgProof = Nothing
            picProofPreview.Image = Nothing
            txtProofName.Text = ""
            If Me.cmbProofType.Items.Count > 0 Then cmbProofType.SelectedIndex = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Clears dtProofConnection when the proof named in its first row is no longer in the grid's
    ''' table, then commits with AcceptChanges. Only the first row is checked. dgvProof.DataSource
    ''' must be a DataView, or the cast throws and the error is shown in a message box.
    ''' </summary>
    Private Sub ClearConnectionProofData()
        Try

            If dtProofConnection.Rows.Count > 0 Then
                Dim id As Integer = CInt(dtProofConnection.Rows(0)("ProofID"))
                Dim row() As DataRow = (CType(dgvProof.DataSource, DataView).Table).Select("ProofID = " + id.ToString)
                If row.Length = 0 Then
                    dtProofConnection.Clear()
                    dtProofConnection.AcceptChanges()
                End If

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Set the Form Title "

    ''' <summary>
    ''' Builds the window caption from the network name and the connection-type title. The name
    ''' comes from the first table of NetworksList matched on NetworkID and is lowercased; a missing
    ''' list or row leaves it empty.
    ''' </summary>
    Private Sub SetTitleOnLoad()
        Try
            Dim Networkname As String = String.Empty
            If cSession.NetworksList IsNot Nothing AndAlso cSession.NetworksList.Tables.Count > 0 AndAlso cSession.NetworksList.Tables(0) IsNot Nothing Then
                Dim rowNetwork As DataRow() = cSession.NetworksList.Tables(0).Select(String.Format("NetworkID={0}", NetworkID))
                If rowNetwork IsNot Nothing AndAlso rowNetwork.Length > 0 Then
                    Networkname = IIf(IsDBNull(rowNetwork(0)("Name")), String.Empty, rowNetwork(0)("Name"))
                End If
            End If

            Networkname = Networkname.ToLower()

            ' Connection types 1 to 4 each pick a resource string. Any other value leaves title
            ' Nothing, and the + concatenation below treats it as empty, giving the name plus a
            ' trailing space.
            Dim title As String = Nothing
            If Me.ConnectionType = 1 Then
                title = mCommon.GetResourceString("frmSaleConnectionWizard_Text_New")

            ElseIf Me.ConnectionType = 2 Then
                title = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Prepay")

            ElseIf Me.ConnectionType = 3 Then
                title = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Upgrade")

            ElseIf Me.ConnectionType = 4 Then
                title = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Migrate")
            End If

            ' Lowercasing also lowers this one token, so it is put back in upper case; every other
            ' part of the name stays lowercase.
            If Networkname.Contains("o2") Then Networkname = Networkname.Replace("o2", "O2")
            Me.Text = Networkname + " " + title
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Update Customer "

    ''' <summary>
    ''' Saves the customer through UcCustomerPanel2 and returns whether that succeeded. On success
    ''' with a CustomerRow, that row becomes SaleCustomer and bMoreInfo is set. Success without a
    ''' row still returns True but leaves SaleCustomer unchanged. Exceptions go to the caller.
    ''' </summary>
    Private Function UpdateCustomerUsingControl(ByVal bwithReload As Boolean) As Boolean
        Try
            If UcCustomerPanel2.UpdateCustomer(bwithReload) Then
                Dim row As DataRow = UcCustomerPanel2.CustomerRow
                If row IsNot Nothing Then
                    bMoreInfo = True
                    Me.SaleCustomer = row
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#End Region

End Class
