' Loads a dealer's data for this form and binds the proof list and network grid. Most loaders
' first look for tables already held in mdsData or mdsDataLookups, merging them into a fresh
' DataSet, and only call the shared web-service proxy Common.oWS when those tables are absent.
' Results land in form-level fields such as mdsDealer, mdsBank, mdsType and mdsDealerNerwork for
' other parts of the form to use. LoadDealer sets the authentication header on that proxy, which
' later calls on the same proxy reuse. Each method catches any exception and reports it in a
' message box instead of rethrowing. Option Compare Text makes string comparisons here, including
' the Select Case on column names, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmDealer
    Inherits frmBase

    Private Sub LoadContact()
        Try
            ' The result replaces mdsContact outright; on failure the field keeps its previous
            ' value.
            mdsContact = Common.oWS.CustomerContactList(miDealerID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadPrimaryContact()
        Try
            ' This writes the same mdsContact field as LoadContact, so whichever of the two runs
            ' last decides what the form holds.
            mdsContact = Common.oWS.ContactList(miDealerID, 2, True, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub PopulateProofView()
        Try
            ' With no dealer ID there is nothing to list, and the grid is left as it was.
            If miDealerID = 0 Then Exit Sub
            Dim ds As DataSet
            ' A cached tblProof is copied into a new DataSet, so the grid's view does not share a
            ' DataSet with mdsData.
            If mdsData.Tables("tblProof") IsNot Nothing Then
                ds = New DataSet
                ds.Merge(mdsData.Tables("tblProof"))
            Else
                ds = Common.oWS.ProofList(0, miDealerID, 0, 1, cSession.DealerCode)
            End If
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
            dgvProof.DataSource = ds.Tables(0).DefaultView
            mCommon.GridStyling(dgvProof)
            For Each col As DataGridViewColumn In dgvProof.Columns
                Select Case col.Name
                    Case "ProofDocumentThumb"
                        Dim imgCol As DataGridViewImageColumn = CType(dgvProof.Columns("ProofDocumentThumb"), DataGridViewImageColumn)
                        imgCol.Width = 90
                        imgCol.HeaderText = "File/Picture"
                        imgCol.ImageLayout = DataGridViewImageCellLayout.Zoom
                        imgCol.ReadOnly = True
                        imgCol.DisplayIndex = 0
                    Case "ProofCategory"
                        col.Width = 120
                        col.HeaderText = "Proof Category"
                        col.ReadOnly = True
                        col.DisplayIndex = 1
                    Case "CreatedDate"
                        col.Width = 70
                        col.HeaderText = "Created"
                        col.ReadOnly = True
                        col.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        ' DataGridView.Sort orders by one column at a time, so a later Sort on
                        ' ProofValidTill replaces this one if that column comes later in the
                        ' collection.
                        dgvProof.Sort(col, ComponentModel.ListSortDirection.Descending)
                        col.DisplayIndex = 2
                    Case "ProofValidTill"
                        col.Width = 110
                        col.HeaderText = "Proof Valid Till"
                        col.ReadOnly = True
                        col.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        dgvProof.Sort(col, ComponentModel.ListSortDirection.Descending)
                        col.DisplayIndex = 3
                    Case "Name"
                        col.Width = 120
                        col.HeaderText = "Notes"
                        col.ReadOnly = True
                        col.DisplayIndex = 4
                    Case Else
                        ' Any column not named above is hidden, so a new field from the service
                        ' stays invisible until a case is added for it.
                        col.Visible = False
                End Select
            Next col

            ' Colouring runs after binding and sorting, so it works on the rows in their final
            ' displayed order.
            ColourProofGridByCheckingProofValidTillDate()


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub PopulateProofCategory()
        Try
            ' The edit combo and the filter combo get the same reference list with identical
            ' arguments, so both offer the same choices.
            mCommon.GetReferenceDataList(lookupDataList, 24, "<<Not Set>>", cmbProofCategory, True)
            mCommon.GetReferenceDataList(lookupDataList, 24, "<<Not Set>>", cmbProofCategoryFilter, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ClearProofEditArea()
        Try
            btnProofViewFullSize.Enabled = False
            btnSaveToFolder.Enabled = False
            iProofID = 0
            imgProof = Nothing
            picProofPreview.Image = Nothing
            ' Setting SelectedValue to 0 selects whichever entry has value 0, if the list has one.
            cmbProofCategory.SelectedValue = 0
            cmbProofCategoryFilter.SelectedValue = 0
            txtProofName.Text = ""
            ' The guard is needed because setting SelectedIndex to 0 on an empty combo throws.
            If cmbProofType.Items.Count > 0 Then cmbProofType.SelectedIndex = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub InitializeProofData()
        Try


            ' iCount is 1 only when both lookup tables are cached; if just one is present, both
            ' are fetched again from the service.
            Dim iCount As Integer = If(mdsDataLookups.Tables("tblProof") IsNot Nothing AndAlso mdsDataLookups.Tables("tblProofCustomer") IsNot Nothing, 1, 0)
            If iCount <> 0 Then

                dsBlank = New DataSet
                dsBlank.Merge(mdsDataLookups.Tables("tblProof"))
                dsBlank.Merge(mdsDataLookups.Tables("tblProofCustomer"))
            Else
                dsBlank = Common.oWS.ProofList(-1, -1, -1, 3, cSession.DealerCode)
                ' The customer list is merged into the same DataSet, so both tables end up side by
                ' side in dsBlank.
                dsBlank.Merge(Common.oWS.ProofCustomerList(-1, -1, -1, cSession.DealerCode))

            End If
            ' Tables(name) returns Nothing when the service used another table name, leaving
            ' dtProof or dtProofCustomer unset.
            dtProof = dsBlank.Tables("tblProof")
            dtProofCustomer = dsBlank.Tables("tblProofCustomer")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadDealer()
        Try
            'set the Authentication Header
            Dim oAuth As New ws.cSalestarAuthentication
            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            ' The header is attached to the shared proxy before any call on it, and later calls
            ' through Common.oWS reuse it.
            Common.oWS.cSalestarAuthenticationValue = oAuth
            ' A dealer ID of 0 is passed to the service as -1.
            If miDealerID = 0 Then
                mdsDealer = Common.oWS.CustomerList(-1, cSession.DealerCode)
            Else
                mdsDealer = Common.oWS.CustomerList(miDealerID, cSession.DealerCode)
            End If
            If mdsDealer IsNot Nothing AndAlso mdsDealer.Tables.Contains("Contact") Then
                ' The filter runs twice; only the first matching row's ContactID is kept, and with
                ' no match miPrimaryContactID keeps its earlier value.
                If mdsDealer.Tables("Contact").Select("bPrimaryContact=1").Length > 0 Then
                    miPrimaryContactID = CType(mdsDealer.Tables("Contact").Select("bPrimaryContact=1")(0).Item("ContactID"), Integer)
                End If
            End If
            If mdsDealer IsNot Nothing AndAlso mdsDealer.Tables.Contains("tblCustomer") Then
                If mdsDealer.Tables("tblCustomer").Rows.Count > 0 Then
                    ' Only the first customer row is read; a DBNull name becomes an empty string,
                    ' and IIf evaluates both branches before choosing.
                    sOrganisationName = CStr(IIf(IsDBNull(mdsDealer.Tables("tblCustomer").Rows(0).Item("OrganisationName")), "", mdsDealer.Tables("tblCustomer").Rows(0).Item("OrganisationName")))
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadBankDetails()
        Try

            ' Both tables must be cached to use the cache; otherwise the whole bank DataSet comes
            ' from the service for miDealerID.
            Dim iCount As Integer = If(mdsData.Tables("tblCustomerBankAccount") IsNot Nothing AndAlso mdsData.Tables("tblAddress") IsNot Nothing, 1, 0)
            If iCount <> 0 Then
                mdsBank = New DataSet
                mdsBank.Merge(mdsData.Tables("tblCustomerBankAccount"))
                mdsBank.Merge(mdsData.Tables("tblAddress"))
            Else
                mdsBank = Common.oWS.ListCustomerBankAccount(miDealerID, cSession.DealerCode)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadType()
        Try
            ' Same pattern as the other loaders: the cached table is copied into a new DataSet,
            ' and the service is called only when the table is missing.
            If mdsData.Tables("tblCustomerType") IsNot Nothing Then
                mdsType = New DataSet
                mdsType.Merge(mdsData.Tables("tblCustomerType"))
            Else
                mdsType = Common.oWS.CustomerTypeList(miDealerID, cSession.DealerCode)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub IniSettings()
        Try
            'Populate Dealer ID 
            txtReference.Text = CStr(mCommon.GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, 25))
            msRef = txtReference.Text.Trim
            txtPostCode.Text = msPostcode
            txtLastName.Text = msLastName
            ' These approval, stop, sales and despatch controls are hidden during setup.
            lblAwaitingApproval.Visible = False
            lblApprovedBy.Visible = False
            tsDealerStop.Visible = False
            tsSales.Visible = False
            btnDespatch.Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Function ListNetwork() As DataSet
        Try
            Dim l As List(Of wsUtilityAPI.ReferenceData) = mCommon.GetReferenceDataList(lookupDataList, 106, "", Nothing, False)
            ' The column is looked up by name and cast, so it must already exist in
            ' dgvDealerNetworks as a combo column.
            Dim Col As DataGridViewComboBoxColumn = CType(dgvDealerNetworks.Columns("NetworkID"), DataGridViewComboBoxColumn)
            Col.DataSource = l
            Col.DisplayMember = "Name"
            Col.ValueMember = "ID"
            ' DataPropertyName ties the combo to the grid's NetworkID field, and each stored ID is
            ' shown as the matching reference Name.
            Col.DataPropertyName = "NetworkID"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    Private Function ListAccelerator() As DataSet
        Try
            ' Unlike the network and connection lists, this call passes a "Performance based" text
            ' and True.
            Dim l As List(Of wsUtilityAPI.ReferenceData) = mCommon.GetReferenceDataList(lookupDataList, 108, "Performance based", Nothing, True)
            Dim col As DataGridViewComboBoxColumn = CType(dgvDealerNetworks.Columns("AcceleratorID"), DataGridViewComboBoxColumn)
            col.DataSource = l
            col.DisplayMember = "Name"
            col.ValueMember = "ID"
            col.DataPropertyName = "AcceleratorID"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Function ListAcceleratorForNetwork(ByVal iNetworkID As Integer) As DataSet
        Try
            ' The result is stored in mdsAccelerator for callers to read.
            mdsAccelerator = Common.oWS.AcceleratorListForNetwork(iNetworkID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Function ListConnectionType() As DataSet
        Try
            Dim l As List(Of wsUtilityAPI.ReferenceData) = mCommon.GetReferenceDataList(lookupDataList, 107, "", Nothing, False)
            Dim col As DataGridViewComboBoxColumn = CType(dgvDealerNetworks.Columns("ConnectionTypeID"), DataGridViewComboBoxColumn)
            col.DataSource = l
            col.DisplayMember = "Name"
            col.ValueMember = "ID"
            ' The combo value binds to ConnectionTypeID in the grid's table.
            col.DataPropertyName = "ConnectionTypeID"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    Private Function LoadDealerNetwork() As DataSet
        Try

            If mdsData.Tables("tblDealerNetwork") IsNot Nothing Then

                mdsDealerNerwork = New DataSet
                mdsDealerNerwork.Merge(mdsData.Tables("tblDealerNetwork"))
            Else
                ' Any non-positive dealer ID asks the service with -1.
                If miDealerID <= 0 Then
                    mdsDealerNerwork = Common.oWS.DealerNetworkList(cSession.DealerCode, -1)

                Else
                    mdsDealerNerwork = Common.oWS.DealerNetworkList(cSession.DealerCode, miDealerID)
                End If
            End If
            'update accelerator column with zero(0) if it is null 
            For Each dr As DataRow In mdsDealerNerwork.Tables(0).Rows

                ' A combo cell whose value is not in its list raises the grid's DataError, so a
                ' null accelerator becomes 0 to match the entry with ID 0, if the list has one.
                If IsDBNull(dr.Item("AcceleratorID")) Then dr.Item("AcceleratorID") = 0
            Next
            ' Only the first table is bound; styling follows binding so it applies to the
            ' generated columns.
            dgvDealerNetworks.DataSource = mdsDealerNerwork.Tables(0)
            SetNetworkGridStyle()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
End Class
