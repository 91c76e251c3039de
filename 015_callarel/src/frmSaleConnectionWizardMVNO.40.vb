' Builds part of a multi-tab connection-sale wizard form: enums and structures that name the tabs,
' product search modes and sale product lines, followed by the proofs tab, the customer-history
' buttons, the agreement reference and a VAT helper. Proofs move through a shared path.
' LoadProofData fetches the customer's proofs into dsProofHolder, ticks those already linked to
' the connection, trims their notes and binds them to dgvProof. The grid's tick-box events then
' remove unticked rows, and ArrangeProofList does the same in bulk. LoadNetworkReference fills
' netAuth once and reuses it on later calls.
Option Compare Text

Imports System.ComponentModel
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.Common.oWS
Imports Calritro.View.Sale
Imports Calritro.View.UserControls
Imports Calritro.View.Common.mCommon
Imports Calritro.Reports
Imports Calritro.CardTransaction
Imports calritro.cardtransaction.cGPTransacation
Imports Microsoft.VisualBasic.CompilerServices
Imports System.IO

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

#Region "MVNO Members"

    ''' <summary>
    ''' Each alias further down shares a value with one of the first three members, so a stored 1, 2
    ''' or 3 equals both names; converting such a value back to text may give either name.
    ''' </summary>
    Private Enum ProductSearchTypes As Integer
        TariffeOnly = 1
        Handset = 2
        All = 3
        ' The names the product search of .7.vb uses.
        TariffOnly = TariffeOnly
        HandsetOnly = Handset
        BothTariffAndHandset = All
    End Enum

    ''' <summary>
    ''' Numbering starts at 0, so a new or uninitialised HandsetOption field already holds
    ''' OptionalSelection.
    ''' </summary>
    Private Enum HandsetOption As Integer
        OptionalSelection = 0
        SimOnly = 1
        HandsetRequired = 2
        HandsetOptional = 3
    End Enum

    Private Enum MultipleAddressState As Integer
        NoState = 0
        Previous = 1
        Current = 2
    End Enum

    ''' <summary>
    ''' The tpg names are aliases of the tp values, so tpgMobile = tpProduct = 1 and tpgProduct =
    ''' tpBoltons = 3; tpgConDetails = 6 is the only value no tp member covers.
    ''' </summary>
    Public Enum TabPages As Integer
        tpCustomer = 0
        tpProduct = 1
        tpCreditCheck = 2
        tpBoltons = 3
        tpProofs = 4
        tpCompleteConnection = 5
        ' The names ValidateTabMandetoryFields checks the same tabs by: the handset and tariff (mobile),
        ' the bolt-on products, the last (confirm) step; the footer's connection details are no tab here.
        tpgCustomer = tpCustomer
        tpgMobile = tpProduct
        tpgProduct = tpBoltons
        tpgProofs = tpProofs
        tpgConfirm = tpCompleteConnection
        tpgConDetails = 6
    End Enum

    ''' <summary>
    ''' Uses the same 0 to 4 numbering as TabPages but has no member for the complete-connection
    ''' step.
    ''' </summary>
    Public Enum TabPagesNew As Integer
        tpgCustomer = 0
        tpgProduct = 1
        tpgCreditCheck = 2
        tpgBoltons = 3
        tpgProofs = 4
    End Enum

    ''' <summary>
    ''' One Integer per tab, named as in TabPagesNew; all five fields start at 0 until they are
    ''' assigned.
    ''' </summary>
    Public Structure TabPageOrder
        Dim tpgCustomer As Integer
        Dim tpgProduct As Integer
        Dim tpgCreditCheck As Integer
        Dim tpgBoltons As Integer
        Dim tpgProofs As Integer
    End Structure

    ''' <summary>
    ''' Product is a value type, so assigning one Product variable to another copies every field;
    ''' changing the copy leaves the original as it was.
    ''' </summary>
    Structure Product
        Dim pProductID As Integer
        Dim pProductCode As String
        Dim pName As String
        Dim pQty As Integer
        Dim pTax As Decimal
        Dim pPrice As Decimal
        Dim pProductTypeID As Integer
        Dim pTrackableItemID As Integer
        Dim pProductClassID As Integer
        Dim pCommissionProviderID As Integer
        Dim pTrackableFormatNumber As DataRow
        Dim pCommission As Decimal
        Dim pCashBack As Decimal
        Dim pCost As Decimal
        Dim PaymentTermID As Integer
        Dim pEBusinessProcessID As Integer
        Dim pConnectionComponentID As Integer
        Dim pMake As String
        Dim pModel As String
        Dim pDealItemID As Integer
        Dim pDealerPrice As Decimal
        Dim pNonSaleStaffCommission As Decimal
        Dim pCommissionForGP As Decimal
        Dim pNonSaleStaffCommissionForGP As Decimal
        Dim pCustomerHandsetSubsidyRuleID As Integer
        Dim pSubsidyMargin As Decimal
        Dim pHandsetSubsidyCommissionForGP As Decimal
        Dim pFOCAmountForSale As Decimal
        Dim pTaxRate As Decimal
        Dim pUpgradePremiumForSale As Decimal
        Dim pActualCost As Decimal
        Dim pUseActualCost As Boolean
    End Structure

    ''' <summary>
    ''' Values start at 1 and the base type is Short, so an unset field (0) matches no member of
    ''' this enum.
    ''' </summary>
    Enum CustomerFieldValidationLevel As Short
        NonConnection = 1 'if tabpage is not connection then no field is validated
        ConnectionPrePay = 2
        ConnectionNewContact = 3
    End Enum

    ''' <summary>
    ''' Handles clicks on the proof grid, where column 1 is the Select tick-box column that
    ''' LoadProofData adds second; the commit in dgvProof_CurrentCellDirtyStateChanged makes the
    ''' cell's Value already show the new tick state here.
    ''' </summary>
    Private Sub dgvProof_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProof.CellContentClick
        Dim iProof As Int32
        Dim drProof As DataGridViewRow
        Try
            Me.Cursor = Cursors.WaitCursor
            iProof = e.RowIndex

            'if the header row was clicked then exit
            If iProof = -1 Then
                ' Exit Try still runs the Finally block below, which is why that block checks
                ' iProof against -1 again.
                Exit Try
            End If

            drProof = dgvProof.Rows(e.RowIndex)

            'if in the check box column
            If e.ColumnIndex = 1 Then
                'if unchecked then remove from datagrid view and clear fields
                If drProof.Cells(1).Value = False Then
                    ' Unticking a proof removes its row from the grid straight away, so ticks can
                    ' only be cleared, never turned back on, from this grid.
                    dgvProof.Rows.RemoveAt(e.RowIndex)
                    dgvProof.RefreshEdit()
                    If cmbProofType.Text <> "<<Not Set>>" Or cmbProofType.Text = "" Then
                        'if any proof type has been selected rest everything to default value.
                        txtProofName.Text = ""
                        If Not picProofPreview.Image Is Nothing Then
                            picProofPreview.Image.Dispose()
                        End If
                        picProofPreview.Image = Nothing
                        imgProof = Nothing
                        iProofID = 0
                        cmbProofCategory.SelectedIndex = -1
                        cmbProofType.SelectedIndex = -1
                        dtpProofValidTill.Value = Date.Now
                        dtpProofValidTill.Checked = False
                    End If
                End If


            End If
        Catch ex As Exception

        Finally
            If iProof <> -1 Then
                'If all the rows has been deleted restore back everything to default value. 
                If dgvProof.Rows.Count = 0 Then
                    txtProofName.Text = ""
                    If Not picProofPreview.Image Is Nothing Then
                        picProofPreview.Image.Dispose()
                    End If
                    picProofPreview.Image = Nothing
                    imgProof = Nothing
                    iProofID = 0
                    cmbProofCategory.SelectedIndex = -1
                    cmbProofType.SelectedIndex = -1
                    dtpProofValidTill.Value = Date.Now
                    dtpProofValidTill.Checked = False
                End If
            End If
            ColourProofGridByCheckingProofValidTillDate()
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' A tick-box edit stays pending until the cell loses focus; committing it at once lets
    ''' CellContentClick read the new value.
    ''' </summary>
    Private Sub dgvProof_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProof.CurrentCellDirtyStateChanged
        If dgvProof.IsCurrentCellDirty Then
            dgvProof.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Sets up UcCustomerPanel2 to show only the address fields (house name, address lines, city,
    ''' county, country, postcode and time at address) and hides all personal, contact and
    ''' employment fields.
    ''' </summary>
    Private Sub LoadAdressData()

        UcCustomerPanel2.AddressLine1Visible = True
        UcCustomerPanel2.AddressLine2Visible = True
        UcCustomerPanel2.AddressLine3Visible = True
        UcCustomerPanel2.AddressLine4Visible = True
        UcCustomerPanel2.CityVisible = True
        UcCustomerPanel2.CountryVisible = True
        UcCustomerPanel2.CountyStateVisible = True
        UcCustomerPanel2.HideAddressBankTab = True
        UcCustomerPanel2.HideAddressMoreInfo = True

        UcCustomerPanel2.lnklblCustomerHistory.Visible = False
        UcCustomerPanel2.HideCreditCard = True
        UcCustomerPanel2.HideDOB = True
        UcCustomerPanel2.HideDurationWithEmployer = True
        UcCustomerPanel2.HideEmail = True
        UcCustomerPanel2.HideEmploymentStatus = True

        UcCustomerPanel2.HideEmploymentType = True
        UcCustomerPanel2.HideExistingCustomer = True
        UcCustomerPanel2.HideExistingMobile = True
        UcCustomerPanel2.HideFirstName = True
        UcCustomerPanel2.HideGender = True
        UcCustomerPanel2.HideMaritialStatus = True
        UcCustomerPanel2.HideMarketingAllowed = True
        UcCustomerPanel2.HideNetworkReference = True
        UcCustomerPanel2.HidePhone = True
        UcCustomerPanel2.HideResidentialStatus = True
        UcCustomerPanel2.HideSource = True
        UcCustomerPanel2.HideSurname = True
        UcCustomerPanel2.HideTitle = True

        UcCustomerPanel2.HouseNameVisible = True
        UcCustomerPanel2.IsExistingCustomerVisible = True
        UcCustomerPanel2.PostCodeVisible = True
        UcCustomerPanel2.TimeWithAddressVisible = True
    End Sub

    Private Sub LoadProofData()
        Try
            ' No proofs can be listed until a customer has been chosen, so a customer ID of 0
            ' leaves the grid as it is.
            If iCustomerID = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            dsProofHolder = oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)

            Dim col As New DataColumn
            col.Caption = ""
            col.ColumnName = "Select"
            col.DataType = System.Type.GetType("System.Boolean")
            ' A default of 0 turns into False on the Boolean column, so each proof starts unticked
            ' until the loop below marks it.
            col.DefaultValue = 0
            dsProofHolder.Tables(0).Columns.Add(col)

            Dim drProf As DataRow()
            ' When editing, proofs linked to this connection or to no connection are pre-ticked;
            ' for a new sale, only rows with ConnectionID -1 or no connection are pre-ticked.
            If bIsEditConnection = True Then
                drProf = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL")
            Else
                drProf = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            End If

            For Each dr As DataRow In drProf
                Dim res = dsProofHolder.Tables(0).Select("ProofID = " & dr.Item("ProofID"))
                For Each lrow As DataRow In res
                    lrow.Item("Select") = 1
                Next
            Next

            'configures DataDetail to show all previous Proofs on check
            dsProofHolder.Tables(0).DefaultView.RowFilter = ""
            ' Unless Show Previous is checked, the view keeps only ticked proofs, so unticked ones
            ' stay in the table but hidden.
            If Not chkProofShowPrevious.Checked Then dsProofHolder.Tables(0).DefaultView.RowFilter = "Select = True"

            'configures DataGridView appearance
            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False
            dgvProof.AllowUserToOrderColumns = False
            dgvProof.AllowUserToResizeColumns = False
            dgvProof.AllowUserToResizeRows = False
            dgvProof.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvProof.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvProof.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvProof.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            dgvProof.MultiSelect = False
            dgvProof.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProof.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProof.RowHeadersVisible = False
            dgvProof.RowTemplate.Height = 50

            'add required columns
            With dgvProof
                ' With auto-generation off, the grid shows only the columns added below, even
                ' though the table has more, such as Description.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False

                GridStyling(dgvProof)

                With .Columns
                    .Clear()

                    ' ProofID has width 0 so it stays in the grid for lookups without being seen;
                    ' Select at index 1 is the column that the click handlers and ArrangeProofList
                    ' read by position.
                    .Add(AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    .Add(AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("File/Picture", "ProofDocumentThumb", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Proof Category", "ProofCategory", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Created", "CreatedDate", 70, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Proof Valid Till", "ProofValidTill", 110, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Notes", "Name", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With

            End With

            'now populate the connection data
            With dsProofHolder.Tables(0)

                'shortens the notes to avoid elongated datagridview rows

                If .Rows.Count > 0 Then
                    Dim outDescription As String
                    Dim sName As String
                    For iProof As Int32 = 0 To .Rows.Count - 1

                        outDescription = .Rows(iProof)("Description").ToString
                        sName = .Rows(iProof)("Name").ToString

                        If outDescription.Length <> 0 Then
                            If sName.Length <> 0 Then
                                If sName.Length <= 7 Then
                                    sName = "Description:" & outDescription.Substring(0, outDescription.Length) & Environment.NewLine & "Notes:" & sName.Substring(0, sName.Length) & "..."
                                ElseIf sName.Length > 7 Then
                                    sName = "Description:" & outDescription.Substring(0, outDescription.Length) & Environment.NewLine & "Notes:" & sName.Substring(0, 7) & "..."
                                End If
                                .Rows.Item(iProof)("Name") = sName
                            Else
                                ' With no note, the description is cut to 7 characters and gets no
                                ' ellipsis, so "Utility bill" shows as "Utility".
                                If outDescription.Length <= 7 Then
                                    sName = outDescription.Substring(0, outDescription.Length)
                                ElseIf outDescription.Length > 7 Then
                                    sName = outDescription.Substring(0, 7)
                                End If
                                .Rows.Item(iProof)("Name") = sName
                            End If

                        Else

                            ' An empty name becomes a single space; a note of 7 characters or
                            ' fewer, such as "ok", still gets "..." added and becomes "ok...".
                            If sName.Length = 0 Then
                                sName = " "
                            ElseIf sName.Length <= 7 Then
                                sName = sName.Substring(0, sName.Length) & "..."
                            ElseIf sName.Length > 7 Then
                                sName = sName.Substring(0, 7) & "..."
                            End If
                            .Rows.Item(iProof)("Name") = sName
                        End If

                    Next
                End If

                GetSelectedProofIDs()
                ' The grid is bound to DefaultView between GetSelectedProofIDs and
                ' SetSelectedProofIDs; keep rebinding between those two calls.
                dgvProof.DataSource = .DefaultView
                SetSelectedProofIDs()
            End With
            ColourProofGridByCheckingProofValidTillDate()
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Removes every unticked proof row, going from the bottom up so each RemoveAt leaves the
    ''' indexes of rows not yet visited unchanged.
    ''' </summary>
    Private Sub ArrangeProofList()
        Try
            Me.Cursor = Cursors.WaitCursor
            If bSaveStatus = True Then
                For i As Integer = dgvProof.Rows.Count - 1 To 0 Step -1
                    Dim lRowFromCell = dgvProof.Item(1, i).Value
                    If Not lRowFromCell Then dgvProof.Rows.RemoveAt(i)
                Next
            Else
                ' When bSaveStatus is False, the loop starts one row above the last, so the bottom
                ' row is never checked or removed.
                For i As Integer = dgvProof.Rows.Count - 2 To 0 Step -1
                    Dim lRowFromCell = dgvProof.Item(1, i).Value
                    If Not lRowFromCell Then dgvProof.Rows.RemoveAt(i)
                Next
            End If

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
#End Region
#Region "Customer Methods"

#Region "Search Customer"

    Private Sub UcCustomerSearch1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcCustomerSearch1.Load
    End Sub

    Private Sub cmbSIM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.Enter

    End Sub

    Private Sub cmbSIM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.SelectedValueChanged
    End Sub

    Private Sub cmbSIM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.SelectedIndexChanged
    End Sub

    Private Sub cmbSIM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbSIM.KeyPress
    End Sub

    Private Sub cmbSIM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSIM.TextChanged
    End Sub

    ''' <summary>
    ''' Opens the customer history window without blocking this form, and only when a customer is
    ''' loaded (ID above 0); each click opens a new window.
    ''' </summary>
    Private Sub btnTransactionHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransactionHistory.Click

        Try

            If iCustomerID > 0 Then

                Dim objCustTracker As New frmCustomerHistory
                objCustTracker.CustomerID = iCustomerID

                ' set the calritro owner
                objCustTracker.CalritroOwner = Me

                'set the form properties
                objCustTracker.StartPosition = FormStartPosition.CenterScreen

                'show the tab
                objCustTracker.Show()

            End If


        Catch ex As Exception
            'catch any execptions
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub


    ''' <summary>
    ''' Same steps as btnTransactionHistory_Click, started from the customer panel's history link.
    ''' </summary>
    Private Sub UcCustomerPanel2_CustomerHistoryClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcCustomerPanel2.CustomerHistoryClicked
        Try

            If iCustomerID > 0 Then

                Dim objCustTracker As New frmCustomerHistory
                objCustTracker.CustomerID = iCustomerID

                ' set the calritro owner
                objCustTracker.CalritroOwner = Me

                'set the form properties
                objCustTracker.StartPosition = FormStartPosition.CenterScreen

                'show the tab
                objCustTracker.Show()


            End If


        Catch ex As Exception
            'catch any execptions
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

#End Region


#End Region

    Private Sub LoadNetworkReference()
        ' A new reference is requested on every call, even when netAuth is already filled.
        Dim strRef As String = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, REFETYPEE.Connection, cSession.DealerCode)
        Dim strCustomerNetworkRef As String
        ' The authentication details are read once and kept in netAuth for later calls; the lookup
        ' expects at least one row in tblNetworkIntegDetail, and a null UserName, Password or
        ' DealerID is stored as an empty string.
        If netAuth Is Nothing Then
            Dim dsNetAuth As DataSet
            dsNetAuth = oWS.GetNetworkIntegratePassword(MVNO_NETWORK_ID, cSession.DealerCode)
            netAuth = New wsNetworkIntegration.Authentication()
            netAuth.UserName = IIf(IsDBNull(dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
            netAuth.Password = IIf(IsDBNull(dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
            netAuth.DealerCode = IIf(IsDBNull(dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsNetAuth.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
        End If
        strCustomerNetworkRef = ""
        ' The ID is the dealer code, the workstation ID and the new reference joined with no
        ' separator; for example, "D12", 3 and "000045" give "D123000045".
        strVendorTransactionID = netAuth.DealerCode & cSession.LogedInWorkstationID & strRef
        txtAgreementReferenceNo.Text = strVendorTransactionID
    End Sub
    ''' <summary>
    ''' Returns the rounded value of PriceIncludingVat times pVATRate / (100 + pVATRate). pVATRate is a
    ''' percentage, so 20 means 20%.
    ''' </summary>
    Public Function GetUnitVAT(ByVal PriceIncludingVat As Decimal, ByVal pVATRate As Decimal) As Decimal
        Try

            'Get Vat Amount
            Dim VatAmount As Decimal = Math.Round(PriceIncludingVat * pVATRate / (100 + pVATRate), 2, MidpointRounding.AwayFromZero)
            Dim PriceExcludingVat As Decimal = PriceIncludingVat - VatAmount

            Return VatAmount

        Catch ex As Exception
            Throw ex
        End Try

    End Function
End Class
