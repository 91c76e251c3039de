' Part of the retail sale form that opens the sale connection wizard, loads a return sale and
' finds owned child forms. ShowConnectionWizardAfterUpgradeEligibility runs one modal upgrade
' wizard per eligibility row, and ShowConnectionWizardScreen runs one wizard prefilled from a
' deal. Both pass the form's shared connection, proof, insurance and credit-check tables into the
' wizard, which works on them directly. When the wizard is accepted, both store its
' TariffAndOption dataset in lstDictionaryTarrifServiceCon, keyed by ConnectionID. SaleReturnNew
' must assign every table field before it displays and totals the sale. Option Compare Text makes
' every string comparison in the file case-insensitive, including the form-name match in
' FormLoaded.
Option Compare Text
Imports Calritro.BusinessObjects
Imports Calritro.View.Common
Imports Calritro.View.Sale
Imports callarel.frmComDetail
Imports Calritro.BusinessObjects.mSaleOrder
Imports Calritro.View.Customer
Imports Calritro.View.StaffCommission
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports Codes.Imaging.BelraTix
Imports Calritro.BusinessObjects.mProof
Imports System.Web
Imports ShippingManager
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports Calritro.BusinessObjects.mReportPath
Imports Calritro.BL.Common.commands
Imports calritro.cardtransaction.CardTransaction
Imports Calritro.PDFGenarator
Imports Calritro.BusinessObjects.mFullfilmentCentre
Imports Calritro.BusinessObjects.mEmployee
Partial Public Class frmRetailNew
    Inherits callarel.frmBase

#Region "Class Members"

    ''Consist of Key(Connection ID ) and Value(TariffAndOption Mobileno) 

    'Variables for Serialize

#End Region


    ''' <summary>
    ''' Opens one modal upgrade wizard per eligibility row, in row order. A Nothing table opens
    ''' nothing. Cancelling a wizard, or a network with no upgrade method, stops the loop and leaves
    ''' the remaining rows unprocessed.
    ''' </summary>
    Public Sub ShowConnectionWizardAfterUpgradeEligibility(ByVal dtUpgEli As DataTable)
        If dtUpgEli Is Nothing Then Exit Sub
        For Each drUpgElig As DataRow In dtUpgEli.Rows
            Dim frmSaleConnectionWiz As frmSaleConectionWizardNEW
            ' Each row gets a fresh wizard built over the same shared tables, so connections added
            ' by earlier rows are visible to later ones.
            frmSaleConnectionWiz = New frmSaleConectionWizardNEW(dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, False, dtCreditCheck, True)
            frmSaleConnectionWiz.CalritroOwner = Me
            frmSaleConnectionWiz.StartPosition = FormStartPosition.CenterParent
            ' A non-empty ProofID means the row already carries proof. The wizard is then locked
            ' to that proof: the grid and save button are disabled, and the show-previous box is
            ' forced on.
            If dtUpgEli.Columns.Contains("ProofID") Then
                If IIf(IsDBNull(drUpgElig("ProofID")), "", drUpgElig("ProofID")) <> "" Then
                    frmSaleConnectionWiz.chkProofShowPrevious.Checked = True
                    frmSaleConnectionWiz.chkProofShowPrevious.Enabled = False
                    frmSaleConnectionWiz.dgvProof.Enabled = False
                    frmSaleConnectionWiz.TMobileProofID = drUpgElig("ProofID")
                    frmSaleConnectionWiz.btnProofSaveAdd.Enabled = False
                End If
            End If
            frmSaleConnectionWiz.AllowViewProofs = bAllowViewProofs
            frmSaleConnectionWiz.iFullFillmentSiteID = iFullfilmentSiteID
            ' The customer row is passed only when a customer is set; with iCustomerID 0 the
            ' wizard keeps its own customer handling.
            If iCustomerID <> 0 Then frmSaleConnectionWiz.SaleCustomer = drSaleCustomer

            frmSaleConnectionWiz.tConnectionType = ConnectionTypes.UPGRADE
            frmSaleConnectionWiz.ConnectionType = 3
            ' Both phone fields are filled from the eligibility row and made read-only, so the
            ' upgraded number cannot be changed or mistyped.
            frmSaleConnectionWiz.txtPhoneNo.Text = drUpgElig("PhoneNumber")
            frmSaleConnectionWiz.txtPhoneNo.ReadOnly = True
            frmSaleConnectionWiz.txtRePhoneNo.Text = drUpgElig("PhoneNumber")
            frmSaleConnectionWiz.txtRePhoneNo.ReadOnly = True
            ' Null columns fall back to defaults: an empty vendor transaction, main tariff -1, and
            ' network and service provider 0. Network 0 then matches none of the vendor branches
            ' below.
            frmSaleConnectionWiz.strVendorTransactionID = IIf(IsDBNull(drUpgElig("VendorTransactionID")), "", drUpgElig("VendorTransactionID"))
            frmSaleConnectionWiz.intMainTariffID = IIf(IsDBNull(drUpgElig("MainTariffID")), -1, drUpgElig("MainTariffID"))
            frmSaleConnectionWiz.UpgradeNetworkID = IIf(IsDBNull(drUpgElig("NetworkId")), 0, drUpgElig("NetworkId"))
            frmSaleConnectionWiz.NetworkID = IIf(IsDBNull(drUpgElig("NetworkId")), 0, drUpgElig("NetworkId"))
            frmSaleConnectionWiz.ServiceProviderID = IIf(IsDBNull(drUpgElig("ServiceProviderID")), 0, drUpgElig("ServiceProviderID"))
            frmSaleConnectionWiz.HideExistingMobileNo = True
            ' CreditClass is read only when the column exists, so eligibility tables without it
            ' still work.
            If dtUpgEli.Columns.Contains("CreditClass") Then frmSaleConnectionWiz.CreditClass = IIf(IsDBNull(drUpgElig("CreditClass")), "", drUpgElig("CreditClass"))
            ' Rows with a vendor transaction on network 5 take their tariff-selection rule from
            ' the session's network list. The same test on the raw NetworkID column follows, so
            ' this branch is skipped when the transaction is empty.
            If IIf(IsDBNull(drUpgElig("VendorTransactionID")), "", drUpgElig("VendorTransactionID")) <> "" AndAlso drUpgElig("NetworkID") = 5 Then
                Dim drNetwork() As DataRow = cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = 5")
                If drNetwork.Length > 0 Then
                    ' A null UpgradeMethodID ends the whole method after the message, before
                    ' Me.Hide. The retail form therefore stays visible and the remaining rows get
                    ' no wizard.
                    If IsDBNull(drNetwork(0)("UpgradeMethodID")) Then
                        MessageBox.Show("Upgrade method not specified.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        frmSaleConnectionWiz.cmbTariffSearch.Enabled = True
                        frmSaleConnectionWiz.btnTariffBrowse.Enabled = True
                        frmSaleConnectionWiz.Dispose()
                        Return
                    ElseIf drNetwork(0)("UpgradeMethodID") = 2 Then
                        frmSaleConnectionWiz.cmbTariffSearch.Enabled = False
                        frmSaleConnectionWiz.btnTariffBrowse.Enabled = False
                    Else
                        frmSaleConnectionWiz.cmbTariffSearch.Enabled = True
                        frmSaleConnectionWiz.btnTariffBrowse.Enabled = True
                        frmSaleConnectionWiz.CallGetPrice = True
                    End If

                End If
                ' Reached whether or not a network row was found. The wizard treats credit as
                ' already checked and runs under process 13.
                frmSaleConnectionWiz.IsCreditCheckSuccess = True
                frmSaleConnectionWiz.EBusinessProcessID = 13

            ElseIf IIf(IsDBNull(drUpgElig("VendorTransactionID")), "", drUpgElig("VendorTransactionID")) <> "" AndAlso drUpgElig("NetworkID") = EE_NETWORK_ID Then
                Dim drNetwork() As DataRow = cSession.NetworksList.Tables("tblNetwork").Select("NetworkID = " & EE_NETWORK_ID)
                If drNetwork.Length > 0 Then
                    If IsDBNull(drNetwork(0)("UpgradeMethodID")) Then
                        MessageBox.Show("Upgrade method not specified.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        frmSaleConnectionWiz.cmbTariffSearch.Enabled = True
                        frmSaleConnectionWiz.btnTariffBrowse.Enabled = True
                        frmSaleConnectionWiz.Dispose()
                        Return
                    ElseIf drNetwork(0)("UpgradeMethodID") = 2 Then
                        frmSaleConnectionWiz.cmbTariffSearch.Enabled = False
                        frmSaleConnectionWiz.btnTariffBrowse.Enabled = False
                    Else
                        frmSaleConnectionWiz.cmbTariffSearch.Enabled = True
                        frmSaleConnectionWiz.btnTariffBrowse.Enabled = True
                        frmSaleConnectionWiz.CallGetPrice = True
                    End If
                End If
                frmSaleConnectionWiz.IsCreditCheckSuccess = True
                frmSaleConnectionWiz.EBusinessProcessID = EE_EBUSINESS_PROCESS_ID

            ElseIf IIf(IsDBNull(drUpgElig("VendorTransactionID")), "", drUpgElig("VendorTransactionID")) <> "" AndAlso drUpgElig("NetworkID") = 1 Then
                frmSaleConnectionWiz.IsCreditCheckSuccess = True
                frmSaleConnectionWiz.EBusinessProcessID = 11
            Else
                ' With no vendor transaction, or any other network, the tariff must be chosen by
                ' hand, so search and browse are enabled.
                frmSaleConnectionWiz.cmbTariffSearch.Enabled = True
                frmSaleConnectionWiz.btnTariffBrowse.Enabled = True
            End If

            ' The retail form is hidden while the wizard is modal and shown again only when the
            ' wizard returns OK.
            Me.Hide()
            If frmSaleConnectionWiz.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.Visible = True
                dsCreditCheckDetails = frmSaleConnectionWiz.TariffAndOption
                strCreditClass = frmSaleConnectionWiz.CreditClass


                If Not dtConnection Is Nothing And Not dsCreditCheckDetails Is Nothing Then
                    If dtConnection.Rows.Count > 0 Then
                        ' Counts connections under process 13 with ConnectionTypeID 2, and the
                        ' same for the EE process. The latest matching row (index count - 1) gets
                        ' the wizard's dataset. For example, three matches give iCount 3, and row
                        ' 2's ConnectionID is used.
                        Dim iCount As Integer = dtConnection.Select("(TariffEbusinessProcessID = " & 13 & ") And (ConnectionTypeID =  " & 2 & ")").Length
                        Dim iNACount As Integer = dtConnection.Select("(TariffEbusinessProcessID = " & EE_EBUSINESS_PROCESS_ID & ") And (ConnectionTypeID =  " & 2 & ")").Length
                        If iCount > 0 Then
                            ' Dictionary.Add throws on an existing key, so any older entry for
                            ' that connection is removed first. The newest wizard result replaces
                            ' it.
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("(TariffEbusinessProcessID = " & 13 & ") And (ConnectionTypeID =  " & 2 & ")")(iCount - 1)("ConnectionID")) Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("(TariffEbusinessProcessID = " & 13 & ") And (ConnectionTypeID =  " & 2 & ")")(iCount - 1)("ConnectionID"))
                            End If
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("(TariffEbusinessProcessID = " & 13 & ") And (ConnectionTypeID =  " & 2 & ")")(iCount - 1)("ConnectionID"), dsCreditCheckDetails)
                        End If
                        If iNACount > 0 Then
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("(TariffEbusinessProcessID = " & EE_EBUSINESS_PROCESS_ID & ") And (ConnectionTypeID =  " & 2 & ")")(iNACount - 1)("ConnectionID")) Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("(TariffEbusinessProcessID = " & EE_EBUSINESS_PROCESS_ID & ") And (ConnectionTypeID =  " & 2 & ")")(iNACount - 1)("ConnectionID"))
                            End If
                            ' If both counts are above zero, the same dataset object is stored
                            ' under two connection keys.
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("(TariffEbusinessProcessID = " & EE_EBUSINESS_PROCESS_ID & ") And (ConnectionTypeID =  " & 2 & ")")(iNACount - 1)("ConnectionID"), dsCreditCheckDetails)
                        End If
                    End If
                End If

                If dvSOD.Count > 0 Then ChangeButtonState(True, True, True, True)
                If dvSOD.Count > 0 Then ChangeButtonState(True, True, True, True)
                ' Runs after every accepted wizard, so price editability reflects the lines added
                ' so far.
                SetSalePriceEditable()

            Else
                ' Cancelling any wizard closes the retail form with Abort and ends the loop. The
                ' wizard is disposed here because the Dispose after the If is skipped by Exit For.
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()
                frmSaleConnectionWiz.Dispose()
                Exit For
            End If
            frmSaleConnectionWiz.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Loads a return sale from a dataset by reading each table by name, then binds and totals it.
    ''' The Function has no return type and assigns no result, so callers get Nothing. Any exception
    ''' is shown in a message box and not passed on.
    ''' </summary>
    Public Function SaleReturnNew(ByVal dsReturn As DataSet, ByVal dtOriginalSale As DataTable)
        Try
            Me.ds = dsReturn
            Me.dtSaleOrder = dsReturn.Tables("tblSaleOrder")
            ' Needs at least one tblSaleOrder row; an empty table throws here and ends in the
            ' message box.
            iSaleOrderID = Me.dtSaleOrder.Rows(0)("SaleOrderID")
            ' A sale with no employee is attributed to the logged-in employee.
            Me.iSalePersonID = IIf(IsDBNull(Me.dtSaleOrder.Rows(0)("EmployeeID")), cSession.LogedInEmployeeID, Me.dtSaleOrder.Rows(0)("EmployeeID"))
            Me.dtSaleOrderDetail = dsReturn.Tables("tblSaleOrderDetail")
            IsVoucherSaleReturn = True
            ' Consumer returns get a Decimal PriceWithVAT column if it is not there yet. They also
            ' get a column-change handler on the detail table, so later edits reach
            ' SaleOrderDetail_ColChange.
            If bFromConsumerReturn Then
                If Not dtSaleOrderDetail.Columns.Contains("PriceWithVAT") Then
                    Dim dc As New DataColumn
                    dc.ColumnName = "PriceWithVAT"
                    dc.DataType = System.Type.GetType("System.Decimal")
                    dtSaleOrderDetail.Columns.Add(dc)
                End If
                AddHandler dtSaleOrderDetail.ColumnChanged, AddressOf SaleOrderDetail_ColChange
            End If
            Me.dtSaleOrderItem = dsReturn.Tables("tblSaleOrderItem")
            dtInventoryClone = dsReturn.Tables("tblInventory")
            dtInventoryAudit = dsReturn.Tables("tblInventoryAudit")
            dtInventoryAuditDetail = dsReturn.Tables("tblInventoryAuditDetail")
            Me.dtConnection = dsReturn.Tables("tblConnection")
            Me.dtConnectionComponent = dsReturn.Tables("tblConnectionComponent")
            dtTrackableItemDiscrepancy = dsReturn.Tables("tblTrackableItemDiscrepancy")
            dtTrackableNumberDiscrepancy = dsReturn.Tables("tblTrackableNumberDiscrepancy")
            dtInvoice = dsReturn.Tables("tblInvoice")
            dtInvoiceDetail = dsReturn.Tables("tblInvoiceDetail")
            dtInsurance = dsReturn.Tables("tblInsurance")
            dtProof = dsReturn.Tables("tblProof")
            dtProofConnection = dsReturn.Tables("tblProofConnection")
            dtProofCustomer = dsReturn.Tables("tblProofCustomer")
            dtCreditCheck = dsReturn.Tables("tblCreditCheck")
            ' The original sale's ID and outstanding amount are taken from its first row. An empty
            ' table leaves both fields unchanged.
            If dtOriginalSale.Rows.Count > 0 Then
                iOriginalSaleOrderIDForReturnSale = CInt(dtOriginalSale.Rows(0)("SaleOrderID"))
                dOriginalSaleOrderInvoiceBalance = CDec(dtOriginalSale.Rows(0)("OutStandingAmount"))
            End If
            dtSaleOrderLayawayItems = dsReturn.Tables("tblSaleOrderLayawayItems")
            If Not Me.dtSaleOrder Is Nothing Then
                If Not IsDBNull(Me.dtSaleOrder.Rows(0)("CustomerID")) Then
                    ' The shared web service object gets the session's credentials before the
                    ' customer lookup. Every later call through Common.oWS carries them too.
                    Dim authentication As New ws.cCalritroAuthentication
                    authentication.UserName = cSession.UserName
                    authentication.Password = cSession.Password
                    Common.oWS.cCalritroAuthenticationValue = authentication
                    Dim dtCustomer As DataTable = Common.oWS.CustomerList(CInt(Me.dtSaleOrder.Rows(0)("CustomerID")), cSession.DealerCode).Tables("tblCustomer")
                    ' SetCustomer runs only when the lookup returns a customer row. Otherwise
                    ' drSaleCustomer keeps its earlier value.
                    If Not dtCustomer Is Nothing AndAlso dtCustomer.Rows.Count > 0 Then
                        Me.drSaleCustomer = dtCustomer.Rows(0)
                        SetCustomer()
                    End If
                End If
            End If
            Me.bSaleReturn = True
            ' The return counts as a connection sale only when it has at least one connection
            ' component row.
            If Not Me.dtConnectionComponent Is Nothing AndAlso Me.dtConnectionComponent.Rows.Count > 0 Then
                Me.bIsConnection = True
            Else
                Me.bIsConnection = False
            End If
            ' The grid is bound to a read-only default view, so return lines cannot be edited,
            ' added or deleted there.
            Me.dvSOD = Me.dtSaleOrderDetail.DefaultView
            With Me.dvSOD
                .AllowEdit = False
                .AllowNew = False
                .AllowDelete = False
            End With
            Me.dgvProducts.DataSource = Me.dvSOD
            ' Display, totals, GP and average cost run only for a saved sale ID above zero. They
            ' rely on the tables and view assigned above.
            If Me.iSaleOrderID > 0 Then
                Me.DisplaySale()
                Me.DisplaySaleDetails()
                Me.CalculateTotal()
                Me.CalculateGP()
                Me.InitializeAverageCost()
            End If
            If Me.dvSOD.Count > 0 Then
                Me.ChangeButtonState(False, True, True, True)
            End If

            ' The print label follows the sign of the computed total. For example, -25.00 gives
            ' "Credit Note", while 0 or 12.50 gives "Invoice". A non-numeric total leaves the
            ' label unchanged.
            If IsNumeric(Me.txtMainTotal.Text) Then

                If CDec(Me.txtMainTotal.Text) < 0 Then
                    Me.chkPrintInvoice.Text = "Credit Note"
                Else
                    Me.chkPrintInvoice.Text = "Invoice"
                End If

            End If

            Me.IsSaleReturn = True

            InvoiceCheckBox()

            ' Rows with ProductTypeID 20 drive the voucher print option. It is shown unchecked
            ' only when vouchers are allowed and at least one such row exists.
            Dim drVoucher() As DataRow = Me.dtSaleOrderDetail.Select("ProductTypeID=20")

            If IsVoucherMeAllowed AndAlso drVoucher.Length > 0 Then
                Me.chkboxVoucherPrint.Enabled = True
                Me.chkboxVoucherPrint.Visible = True
                Me.chkboxVoucherPrint.Checked = False
                Me.PnlVoucherPrint.Visible = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function
    ''' <summary>
    ''' Looks only at forms owned by this form. The first one whose Name matches, ignoring case, is
    ''' restored from minimised or maximised and brought to the front, and True is returned. False
    ''' means no owned form has that name.
    ''' </summary>
    Public Function FormLoaded(ByVal FormName As String) As Boolean
        Dim frm As Form
        For Each frm In Me.OwnedForms
            If FormName = frm.Name Then
                frm.WindowState = FormWindowState.Normal
                frm.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function
    ''##Retail
    Public Sub ShowConnectionWizardScreen(ByVal iConnectionDefinitionID As Integer, ByVal dTariffPrice As Decimal, ByVal dTariffCashBack As Decimal, ByVal iSelectedProductIDs() As Integer, ByVal dHandsetPrice As Decimal, ByVal iTrackableItemIDs() As Integer, ByVal dSIMPrice As Decimal, ByVal mstrSIMNo As String, ByVal mdsNonConnectableTrackableItem As DataSet, ByVal dsDeal As DataSet, Optional ByVal iProductIDs() As Integer = Nothing, Optional ByVal bShowHandsetTariffMatrix As Boolean = False, Optional ByVal frmOwner As Form = Nothing, Optional bUnhideRetail As Boolean = False)
        ' Opens one wizard prefilled with the chosen connection definition, tariff and handset
        ' prices, cashback, products, trackable items, SIM and deal. Exceptions from building or
        ' showing it are rethrown to the caller.
        Try
            Dim frmSaleConnectionWiz As frmSaleConectionWizardNEW
            frmSaleConnectionWiz = New frmSaleConectionWizardNEW(dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, iConnectionDefinitionID, dTariffPrice, dTariffCashBack, iSelectedProductIDs, dHandsetPrice, iTrackableItemIDs, dSIMPrice, mstrSIMNo, mdsNonConnectableTrackableItem, dsDeal, bShowHandsetTariffMatrix, dtCreditCheck)
            frmSaleConnectionWiz.CalritroOwner = Me
            frmSaleConnectionWiz.IsManualSale = False
            frmSaleConnectionWiz.StartPosition = FormStartPosition.CenterParent
            frmSaleConnectionWiz.AllowViewProofs = bAllowViewProofs
            frmSaleConnectionWiz.iFullFillmentSiteID = iFullfilmentSiteID
            ' ProductIDs is set only when passed, so the wizard's default is kept otherwise.
            If Not iProductIDs Is Nothing Then
                frmSaleConnectionWiz.ProductIDs = iProductIDs
            End If
            If iCustomerID <> 0 Then frmSaleConnectionWiz.SaleCustomer = drSaleCustomer
            ' bUnhideRetail keeps the retail form on screen behind the wizard. By default it is
            ' hidden while the wizard is modal.
            If Not bUnhideRetail Then
                Me.Hide()
            End If
            If frmSaleConnectionWiz.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.Visible = True
                dsCreditCheckDetails = frmSaleConnectionWiz.TariffAndOption
                strCreditClass = frmSaleConnectionWiz.CreditClass

                If Not dtConnection Is Nothing And Not dsCreditCheckDetails Is Nothing Then

                    ' Select throws on an unknown column, so the keyed update runs only when
                    ' TariffEbusinessProcessID exists.
                    If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                        ' Unlike the upgrade path, these counts do not filter on ConnectionTypeID.
                        ' The latest connection under the MNP process and under the EE process
                        ' each get the wizard's dataset. An older entry is removed first so Add
                        ' does not hit a duplicate key.
                        Dim iCount As Integer = dtConnection.Select("TariffEbusinessProcessID=" & MNP_EBUSINESS_PROCESS_ID).Length
                        Dim iNACount As Integer = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length
                        If iCount > 0 Then
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & MNP_EBUSINESS_PROCESS_ID)(iCount - 1)("ConnectionID")) Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & MNP_EBUSINESS_PROCESS_ID)(iCount - 1)("ConnectionID"))
                            End If
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & MNP_EBUSINESS_PROCESS_ID)(iCount - 1)("ConnectionID"), dsCreditCheckDetails)
                        End If

                        If iNACount > 0 Then
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iNACount - 1)("ConnectionID")) Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iNACount - 1)("ConnectionID"))
                            End If
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iNACount - 1)("ConnectionID"), dsCreditCheckDetails)
                        End If

                    End If

                End If

                ' dvSOD is checked for Nothing because this path can run before any sale lines are
                ' bound.
                If Not dvSOD Is Nothing Then
                    If dvSOD.Count > 0 Then ChangeButtonState(True, True, True, True)
                End If
            Else
                ' Cancelling closes the retail form with Abort. The wizard is disposed below on
                ' both the OK and cancel paths.
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()
            End If
            frmSaleConnectionWiz.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
