' Holds part of a sale connection wizard form: the page, product-search, handset and validation
' enums, a Product record, and the handling of the grid that lists a customer's proof documents.
' LoadProofData fills dgvProof from a proof list fetched for iCustomerID, and ticks the rows whose
' ProofID appears in dtProofConnection for the current connection. Column 1 of the grid is the
' Select checkbox, and three handlers read it: the dirty-state handler commits each toggle at
' once, CellContentClick drops a row the moment it is unticked, and ArrangeProofList drops
' unticked rows in bulk. Clearing the proof editor resets the shared iProofID and imgProof along
' with the editor controls. The history handlers open a customer history window only when
' iCustomerID is positive.
Option Compare Text
Option Explicit On


Imports Calritro.View.Common
Imports System.IO
Imports System.Drawing.Imaging
Imports Calritro.View.CCTransaction
Imports calritro.cardtransaction
Imports BelraTix
Imports Calritro.View


Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase


#Region "Enums+Structures"
    Public Enum TabPages As Integer
        tpCustomer = 0
        tpProduct = 1
        tpCreditCheck = 2
        tpBoltons = 3
        tpProofs = 4
        tpCompleteConnection = 5
        ' The same pages under the names ValidateTabMandetoryFields uses (Insurance has no page here).
        Starter = tpProduct
        ConnectionAddon = tpBoltons
        Customer = tpCustomer
        Proofs = tpProofs
        Finish = tpCompleteConnection
        Insurance = 6
    End Enum

    ''' <summary>
    ''' Uses the same indexes 0 to 4 as TabPages but has no complete-connection page.
    ''' </summary>
    Public Enum TabPagesNew As Integer
        tpgCustomer = 0
        tpgProduct = 1
        tpgCreditCheck = 2
        tpgBoltons = 3
        tpgProofs = 4
    End Enum

    ''' <summary>
    ''' Holds one integer per wizard page, with field names matching TabPagesNew.
    ''' </summary>
    Public Structure TabPageOrder
        Public tpgCustomer As Integer
        Public tpgProduct As Integer
        Public tpgCreditCheck As Integer
        Public tpgBoltons As Integer
        Public tpgProofs As Integer
    End Structure

    ''' <summary>
    ''' Each alias equals an original member, so Tariffs, Devices and DevicesandTariffs are 1, 2 and
    ''' 3, and either name compares equal.
    ''' </summary>
    Private Enum ProductSearchTypes As Integer
        TariffeOnly = 1
        Handset = 2
        All = 3
        Tariffs = TariffeOnly
        Devices = Handset
        DevicesandTariffs = All
    End Enum

    Private Enum HandsetOption As Integer
        OptionalSelection = 0
        SimOnly = 1
        HandsetRequired = 2
        HandsetOptional = 3
    End Enum

    ''' <summary>
    ''' No member has the value 0, so a variable of this type that is never assigned matches none of
    ''' these levels.
    ''' </summary>
    Public Enum CustomerFieldValidationLevel As Short
        NonConnection = 1
        ConnectionPrePay = 2
        ConnectionNewContact = 3
    End Enum

    Private Enum MultipleAddressState As Integer
        NoState = 0
        Previous = 1
        Current = 2
    End Enum

    ''' <summary>
    ''' Product is a Structure, so assigning it copies every field, but pTrackableFormatNumber is a
    ''' DataRow reference that the copies still share.
    ''' </summary>
    Public Structure Product
        Public pProductID As Integer
        Public pProductCode As String
        Public pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer
        Public pCommissionProviderID As Integer
        Public pTrackableFormatNumber As DataRow
        Public pCommission As Decimal
        Public pCashBack As Decimal
        Public pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer

        Public pMake As String
        Public pModel As String
        Public pDealItemID As Integer
        Public pDealerPrice As Decimal
        Public pNonSaleStaffCommission As Decimal
        Public pCommissionForGP As Decimal
        Public pNonSaleStaffCommissionForGP As Decimal
        Public pCustomerHandsetSubsidyRuleID As Integer
        Public pSubsidyMargin As Decimal
        Public pHandsetSubsidyCommissionForGP As Decimal
        Public pFOCAmountForSale As Decimal
        'pTaxRate added for calculating net price / unit while separating tax from price
        Public pTaxRate As Decimal
        Public pUpgradePremiumForSale As Decimal
        Public pActualCost As Decimal
        Public pUseActualCost As Boolean


    End Structure

#End Region

#Region "Controls"

#End Region

#Region "Vars"

    Public Property NetworkID() As Integer
    Public Property Notes() As String

    'Variables to hold currently active network ID and boolean variable to indicate if
    'connection is being edited or created.

    Private bSaveStatus As Boolean

    'holds data for proof + variable holding proof id for selected proof in datagrid.


#End Region

#Region "dgvProof_CurrentCellDirtyStateChanged"

    ''' <summary>
    ''' Commits a pending edit as soon as the current cell turns dirty, so a toggled checkbox
    ''' updates its Value without waiting for the cell to lose focus; dgvProof_CellContentClick
    ''' reads that Value.
    ''' </summary>
    Private Sub dgvProof_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)

        If dgvProof.IsCurrentCellDirty Then

            Me.dgvProof.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If

    End Sub

#End Region

#Region "dgvProof_CellContentClick"

    ''' <summary>
    ''' Reacts only to clicks on the Select checkbox in column 1 of a data row, and removes a row
    ''' from the grid as soon as it is unticked.
    ''' </summary>
    Private Sub dgvProof_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Dim iIDX As Integer
        Dim oRow As DataGridViewRow
        Try

            Me.Cursor = Cursors.WaitCursor

            iIDX = e.RowIndex

            ' A header click has RowIndex -1; Exit Try still runs the Finally block, which then
            ' skips the empty-grid reset but still recolours the grid.
            If iIDX = -1 Then Exit Try

            oRow = dgvProof.Rows(e.RowIndex)

            If Not e.ColumnIndex = 1 Then Exit Try

            If oRow.Cells(1).Value = False Then

                dgvProof.Rows.RemoveAt(e.RowIndex)
                dgvProof.RefreshEdit()

                ' Clears the proof editor for any proof type text other than "<<Not Set>>", so the
                ' removed row's details do not stay on screen.
                If cmbProofType.Text <> "<<Not Set>>" Or cmbProofType.Text = "" Then
                    txtProofName.Text = ""
                    ' The old image is disposed before the reference is dropped, so its resources
                    ' are released now rather than whenever it is collected.
                    If Not picProofPreview.Image Is Nothing Then picProofPreview.Image.Dispose()
                    picProofPreview.Image = Nothing
                    imgProof = Nothing
                    iProofID = 0
                    cmbProofCategory.SelectedIndex = -1
                    cmbProofType.SelectedIndex = -1
                    dtpProofValidTill.Value = Date.Now
                    dtpProofValidTill.Checked = False
                End If

            End If


        Catch ex As Exception
        Finally
            ' Runs even after an exception, which the empty Catch swallows; once the last row is
            ' gone, the editor is reset whatever proof type was showing.
            If Not iIDX = -1 Then

                If dgvProof.Rows.Count = 0 Then

                    txtProofName.Text = ""
                    If Not picProofPreview.Image Is Nothing Then picProofPreview.Image.Dispose()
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

#End Region

#Region "Customer Search"

    ''' <summary>
    ''' Prepares UcCustomerPanel2 as an address-only panel: every address field is made visible and
    ''' every personal, contact and employment field is hidden. The panel's customer history link is
    ''' hidden as well.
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

#End Region

#Region "Load"

#Region "Proofs"

    ''' <summary>
    ''' Returns before touching the cursor when no customer is loaded. Each proof row gets a Boolean
    ''' Select flag, and some rows are ticked: those matching this connection when editing, or those
    ''' with no connection otherwise.
    ''' </summary>
    Private Sub LoadProofData()

        Dim oCol As DataColumn

        Dim strDescription As String
        Dim strName As String
        Try
            If iCustomerID = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            dsProofHolder = oWS.ProofList(0, iCustomerID, 0, 1, cSession.DealerCode)

            oCol = New DataColumn
            With oCol
                .Caption = ""
                .ColumnName = "Select"
                .DataType = Type.GetType("System.Boolean")
                ' Rows start unticked; the loop below ticks only proofs linked to the connection.
                .DefaultValue = 0
            End With

            dsProofHolder.Tables(0).Columns.Add(oCol)

            Dim oRows As DataRow()
            ' When editing connection 42, the filter is "ConnectionID = 42 OR ConnectionID IS
            ' NULL". For a new connection it is -1 or NULL.
            If bIsEditConnection = True Then oRows = dtProofConnection.Select("ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL") Else oRows = dtProofConnection.Select("ConnectionID = -1 OR ConnectionID IS NULL")
            For Each [oR] As DataRow In oRows
                For Each ord As DataRow In dsProofHolder.Tables(0).Select("ProofID = " & [oR].Item("ProofID"))
                    ord.Item("Select") = 1
                Next
            Next

            ' The filter is reset first so the checkbox state alone decides it: unchecked shows
            ' only ticked proofs, checked shows all of them.
            dsProofHolder.Tables(0).DefaultView.RowFilter = ""

            If chkProofShowPrevious.Checked = False Then
                dsProofHolder.Tables(0).DefaultView.RowFilter = "Select = 1"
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
            dgvProof.AutoGenerateColumns = False
            dgvProof.EnableHeadersVisualStyles = False

            dgvProof.RowHeadersVisible = False
            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False

            Call GridStyling(dgvProof)

            With dgvProof.Columns

                .Clear()
                ' Column order matters: the Select checkbox must stay at index 1, because the
                ' click handler and ArrangeProofList read Cells(1) and Item(1, i).
                .Add(AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                .Add(AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn))
                .Add(AddDataGridViewColumn("File/Picture", "ProofDocumentThumb", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn))
                .Add(AddDataGridViewColumn("Proof Category", "ProofCategory", 120))
                .Add(AddDataGridViewColumn("Created", "CreatedDate", 70, , , GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(AddDataGridViewColumn("Proof Valid Till", "ProofValidTill", 110, , , GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(AddDataGridViewColumn("Notes", "Name", 120))

            End With

            Dim dt As DataTable = dsProofHolder.Tables(0)

            If dt.Rows.Count > 0 Then

                ' Rewrites the Name column in place, so the Notes column shows this summary and
                ' not the stored name.
                For iColIdx As Integer = 0 To dt.Rows.Count - 1

                    strDescription = dt.Rows(iColIdx)("Description").ToString
                    strName = dt.Rows(iColIdx)("Name").ToString
                    If Not strDescription.Length = 0 Then
                        If Not strName.Length = 0 Then
                            If strName.Length <= 7 Then
                                ' Notes are cut to their first 7 characters and "..." is added. A
                                ' name "Passport copy" becomes "Notes:Passpor..." under the full
                                ' description.
                                strName = "Description:" & strDescription.Substring(0, strDescription.Length) & Environment.NewLine & "Notes:" & strName.Substring(0, strName.Length) & "..."
                            ElseIf strName.Length > 7 Then
                                strName = "Description:" & strDescription.Substring(0, strDescription.Length) & Environment.NewLine & "Notes:" & strName.Substring(0, 7) & "..."
                            End If

                            dt.Rows(iColIdx)("Name") = strName
                        Else
                            ' With no notes, the Notes column shows the first 7 characters of the
                            ' description and no ellipsis, e.g. "Utility bill" becomes "Utility".
                            If strDescription.Length <= 7 Then
                                strName = strDescription.Substring(0, strDescription.Length)
                            ElseIf strDescription.Length > 7 Then
                                strName = strDescription.Substring(0, 7)
                            End If
                            dt.Rows(iColIdx)("Name") = strName
                        End If

                    Else
                        If strName.Length = 0 Then
                            ' A single space is used when both description and notes are empty.
                            strName = " "
                        ElseIf strName.Length <= 7 Then
                            ' A short name with no description still gets "..." added, e.g. "ID"
                            ' becomes "ID...".
                            strName = strName.Substring(0, strName.Length) & "..."
                        ElseIf strName.Length > 7 Then
                            strName = strName.Substring(0, 7) & "..."
                        End If
                        dt.Rows(iColIdx)("Name") = strName
                    End If
                Next

            End If

            ' GetSelectedProofIDs runs before the grid is rebound and SetSelectedProofIDs after
            ' it; swapping the DataSource resets the grid rows in between.
            Call GetSelectedProofIDs()

            dgvProof.DataSource = dt.DefaultView

            Call SetSelectedProofIDs()
            ColourProofGridByCheckingProofValidTillDate()
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Removes every unticked row from dgvProof. It walks from the bottom up, so RemoveAt does not
    ''' shift indexes that are still to be visited.
    ''' </summary>
    Private Sub ArrangeProofList()

        Dim sID As Integer
        Dim eID As Integer
        Dim strValue As Object
        Dim bValue As Boolean
        Try

            Me.Cursor = Cursors.WaitCursor

            If bSaveStatus = True Then

                sID = 0

                eID = dgvProof.Rows.Count - 1

                If eID = -1 Then Exit Try

                For i As Integer = eID To sID Step -1

                    strValue = dgvProof.Item(1, i).Value
                    ' Not on the Boolean cell value flips it, so bValue is True exactly when the
                    ' row's checkbox is unticked.
                    bValue = CBool(Not strValue)

                    If bValue = True Then

                        dgvProof.Rows.RemoveAt(i)

                    End If

                Next

            Else

                sID = 0

                eID = dgvProof.Rows.Count - 1

                If eID = -1 Then Exit Try

                ' When bSaveStatus is False the scan starts one row above the last, so the last
                ' row is never removed. With 3 rows it checks indexes 1 and 0; with a single row
                ' the loop does not run.
                For i As Integer = eID - 1 To sID Step -1

                    strValue = dgvProof.Item(1, i).Value
                    bValue = CBool(Not strValue)

                    If bValue = True Then

                        dgvProof.Rows.RemoveAt(i)

                    End If

                Next

            End If

            Me.Cursor = Cursors.Arrow
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

#End Region

#Region "Radio "

#Region "UcCustomerSearch1_Load"

    Private Sub UcCustomerSearch1_Load(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

#End Region

#End Region

#Region "cmbSIM"


    Private Sub cmbSIM_Enter(ByVal sender As Object, ByVal e As EventArgs)


    End Sub

    Private Sub cmbSIM_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub cmbSIM_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub cmbSIM_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

    End Sub

    Private Sub cmbSIM_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

#End Region

#Region "btnTransactionHistory_Click"

    ''' <summary>
    ''' Opens the history window without blocking this form, and only when a customer is loaded
    ''' (iCustomerID &gt; 0); otherwise the click does nothing.
    ''' </summary>
    Private Sub btnTransactionHistory_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try

            If iCustomerID > 0 Then

                Dim oform As frmCustomerHistory = New frmCustomerHistory
                oform.CustomerID = iCustomerID
                ' The wizard is passed to the history form through SalestarOwner.
                oform.SalestarOwner = Me
                oform.StartPosition = FormStartPosition.CenterScreen
                oform.Show()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Has the same effect as btnTransactionHistory_Click, for the history link raised by the
    ''' customer panel.
    ''' </summary>
    Private Sub UcCustomerPanel2_CustomerHistoryClicked(sender As Object, e As EventArgs)
        Try
            If iCustomerID > 0 Then
                Dim oform As frmCustomerHistory = New frmCustomerHistory
                oform.CustomerID = iCustomerID
                oform.SalestarOwner = Me
                oform.StartPosition = FormStartPosition.CenterScreen
                oform.Show()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
