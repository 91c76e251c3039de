' Lists dealers for a chosen year and month, lets the user tick some of them, and sends the ticked
' rows to the oWS web service for a volume bonus calculation. On load the form fills the year and
' month combos, builds the grid columns and loads the dealer category lookup. The advanced link
' reveals a panel and, the first time it is shown, loads the account managers and networks. A
' search calls BindSearchResult, which queries oWS, binds table 0 of mDealers to the grid and then
' locks the criteria, so later detail fetches and the calculation reuse the same year, month and
' networks. Ticks live in the SelectDealer column of that table, and intCount mirrors how many are
' ticked for the status label; Cancel Search unlocks the criteria and empties the list.
Option Compare Text
Imports callarel.mCommon
Imports VB = Microsoft.VisualBasic
Imports Calritro.View.Common
Imports System.Net.Mail
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Calritro.View.Presenter

Public Class frmVolumeBonusCalculate
    Inherits frmBase

#Region "Constant"
    ''' <summary>
    ''' SHOWADVANCE and HIDEADVANCE also serve as the state marker kept in llAdvance.Tag. The link's
    ''' Text holds the translated form, so state checks compare Tag, and LoadAllLookupData reads Tag
    ''' to decide which lookups to load.
    ''' </summary>
    Const SHOWADVANCE As String = "Advanced >>"
    Const HIDEADVANCE As String = "<< Simple"

#End Region


#Region "Variables"

    Dim mdrSaleDealer As DataRow
    ''' <summary>
    ''' Starts as an empty view so the BindingContext lookups in the grid and calculate handlers
    ''' have a source before any search. Each search replaces it with the default view of the new
    ''' table 0.
    ''' </summary>
    Dim dvSearchData As DataView = New DataView
    ''' <summary>
    ''' Result of the last search. Table 0 is the dealer list bound to the grid and holds the
    ''' SelectDealer ticks; per-dealer detail tables are merged in later by the Connection link and
    ''' reused from then on.
    ''' </summary>
    Dim mDealers As DataSet

    ''' <summary>
    ''' Sent unchanged to VolumeBonusCaculateDealerList as the dealer filter, and reset to empty by
    ''' btnClear. It is a separate value from the text shown in txtSelectedDealers.
    ''' </summary>
    Public iSelectedDearlerIDs As String
    ''' <summary>
    ''' Emptied before the dealer search dialog opens; whatever it holds when that dialog returns OK
    ''' is copied into txtSelectedDealers.
    ''' </summary>
    Public mSelectedDearlerIDs As String
    ''' <summary>
    ''' Comma-joined IDs of the checked networks, rebuilt on each search and reused as is by the
    ''' detail fetch and the calculation, so both match the listed dealers.
    ''' </summary>
    Dim sSelectedNetworks As String
    ''' <summary>
    ''' Running count of ticked dealers for the status label. It is reset to 0 whenever the list is
    ''' rebuilt or cleared, moved by one on each tick click, and set outright by Select All.
    ''' </summary>
    Dim intCount As Integer

#End Region

#Region "Grid Search Data"


    ''' <summary>
    ''' Re-reads the criteria, queries the dealer list and rebinds the grid. Any ticks on the
    ''' previous list are lost because the table is replaced.
    ''' </summary>
    Private Sub BindSearchResult()
        Try
            ' Runs first so the lookup combos have data sources before their SelectedValue is read
            ' below.
            LoadAllLookupData()

            Dim iID As Integer
            sSelectedNetworks = ""
            ' Builds a list with a leading comma and then strips the first character: networks 3
            ' and 7 give ",3,7", then "3,7". With nothing checked the string stays empty and is
            ' sent empty.
            For ik As Integer = 0 To clstNetwork.CheckedItems.Count - 1
                iID = clstNetwork.CheckedItems(ik).ID
                sSelectedNetworks = sSelectedNetworks + "," + CStr(iID)
            Next
            If sSelectedNetworks.Length > 1 Then
                sSelectedNetworks = sSelectedNetworks.Remove(0, 1)
            Else
                sSelectedNetworks = ""
            End If

            ' The month is SelectedIndex + 1, so the month list must stay in calendar order.
            ' Before the advanced panel has been opened, cmbAccountManager has no data source, so
            ' SelectedValue is Nothing and CType turns it into 0, the same ID as the "<< Any >>"
            ' entry.
            mDealers = oWS.VolumeBonusCaculateDealerList(CInt(cmbYear.Text), cmbMonth.SelectedIndex + 1, cSession.DealerCode, CInt(cmbDealerCategory.SelectedValue), iSelectedDearlerIDs, CType(cmbAccountManager.SelectedValue, Integer), sSelectedNetworks)
            dvSearchData = mDealers.Tables(0).DefaultView
            ' Edits stay allowed so the SelectDealer tick can be written back into the row, while
            ' adding and deleting rows through the grid is blocked.
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
            ' A new list starts with nothing ticked, matching the "0 Selected" text on the label.
            intCount = 0
            lblMsg.Text = mDealers.Tables(0).Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed / 0 Selected", "")
            ' Select All is usable only when there are rows. On an empty result it is also
            ' unchecked, so its caption goes back to "Select All".
            If mDealers.Tables(0).Rows.Count <> 0 Then
                chkSelect.Enabled = True
            Else
                chkSelect.Checked = False
                chkSelect.Enabled = False
            End If

            Dim columnLinkCell As DataGridViewLinkCell

            ' Rows whose bonstop value is True are drawn in red. Link cells ignore the style
            ' ForeColor for their link text, so they get LinkColor instead.
            For Each datarow As DataGridViewRow In dgvResults.Rows
                If datarow.Cells("bonstop").Value = True Then
                    For Each column As DataGridViewColumn In dgvResults.Columns
                        If TypeOf column Is DataGridViewLinkColumn Then
                            columnLinkCell = CType(datarow.Cells(column.Name), DataGridViewLinkCell)
                            columnLinkCell.LinkColor = Color.Red
                        Else
                            datarow.Cells(column.Name).Style.ForeColor = Color.Red
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Columns are defined by hand because AutoGenerateColumns is off, so only the fields listed
    ''' here appear. CellContentClick matches column names against the same strings passed second
    ''' here, so renaming them breaks the click handling.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Select", "SelectDealer", 60, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn))
                .Add(AddDataGridViewColumn("Reference", "customerreference", 150, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Dealer", "OrganisationName", 350, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.LinkLabelColumn))
                .Add(AddDataGridViewColumn("No. of Connections", "Connection", 150, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.LinkLabelColumn))
                ' bOnStop is bound so that BindSearchResult can read each row's on-stop flag for
                ' the red highlight.
                .Add(AddDataGridViewColumn("bOnStop", "bOnStop", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, , , , , , , , , , -1, False))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region "Control Modifiers"
    ''' <summary>
    ''' The year list runs from 2000 + 5 up to 2000 + 25, or up to the current year once that is
    ''' later; Math.Max keeps the range from ending before the current year.
    ''' </summary>
    Private Sub LoadDateData()
        Try
            Dim mintyear As Integer
            For mintyear = 5 To Math.Max(25, Year(Now) - 2000)
                cmbYear.Items.Add(2000 + mintyear)
            Next
            ' Text is then set to the current year. The search reads Text with CInt, so the value
            ' must stay numeric.
            cmbYear.SelectedIndex = 0
            cmbYear.Text = Year(Now)
            Dim monthNames As String() = New String(11) {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
            cmbMonth.Items.Clear()
            For i As Integer = 0 To 11
                cmbMonth.Items.Add(monthNames(i))
            Next
            ' Text is then set to the current month's name, but the month sent to the service is
            ' SelectedIndex + 1, not this text.
            cmbMonth.SelectedIndex = 0
            cmbMonth.Text = MonthName(CInt(Month((Now))))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here. The grid columns must exist before any search binds data, and
    ''' LoadAllLookupData runs while llAdvance.Tag is still empty, which is the only state in which
    ''' it fills the dealer category combo.
    ''' </summary>
    Private Sub FillDefualts()
        Try

            LoadDateData()
            CreateGridColumnStyle()
            LoadAllLookupData()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Tag is set to SHOWADVANCE only after FillDefualts, so the first lookup load sees an empty
    ''' Tag and fills the dealer categories. From then on the advanced panel counts as hidden.
    ''' </summary>
    Private Sub frmVolumeBonusCalculate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillDefualts()
            llAdvance.Tag = SHOWADVANCE
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Criteria are locked after a search so that the detail fetch and the calculation, which
    ''' reread the same combos and sSelectedNetworks, stay consistent with the listed dealers until
    ''' Cancel Search.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            BindSearchResult()
            EnableSearchCriteria(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' The dealer ID comes from the binding's current row rather than from e.RowIndex, so it relies
    ''' on the clicked row already being current under full-row selection.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try

            Dim oBindingManager As CurrencyManager = CType(Me.BindingContext.Item(dvSearchData), CurrencyManager)
            Dim iDealerID As Integer
            iDealerID = Val(CType(oBindingManager.Current, DataRowView).Item("DealerID"))
            ' The dealer link opens frmDealer only if blnFound is still True after the form is
            ' constructed, then reruns the search so any changes show; that rebuild also clears
            ' every tick and the selection count.
            If dgvResults.Columns(e.ColumnIndex).Name = "OrganisationName" Then
                If dgvResults.RowCount = 0 Then Exit Sub
                If iDealerID = 0 Then Exit Sub
                Dim blnFound As Boolean = True
                Dim frmReceivers = New frmDealer(iDealerID, blnFound)
                If blnFound Then
                    frmReceivers.DealerID = iDealerID
                    frmReceivers.SalestarOwner = Me
                    frmReceivers.StartPosition = FormStartPosition.CenterParent
                    frmReceivers.ShowDialog()
                    BindSearchResult()
                End If
                frmReceivers.Dispose()
            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "SelectDealer" Then
                ' EditedFormattedValue gives the tick as it stands after this click, before the
                ' edit is committed to the row, so the count moves by one in step with each
                ' toggle.
                If CBool(dgvResults.Rows(e.RowIndex).Cells(0).EditedFormattedValue) = True Then
                    intCount = intCount + 1
                Else
                    intCount = intCount - 1
                End If
                lblMsg.Text = mDealers.Tables(0).Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed", "") & " / " & intCount & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "Connection" Then
                ' Detail rows are cached in mDealers.Tables(1). The service is called only when
                ' that table does not exist yet or has no rows for this dealer, and the result is
                ' merged in. The whole DataSet is then handed to the details form together with
                ' DealerID.
                If Not (mDealers.Tables.Count <> 1 AndAlso mDealers.Tables(1).Select("dealerID =" & CStr(iDealerID)).Length <> 0) Then
                    mDealers.Merge(oWS.VolumeBonusCaculateDealerDetailList(CInt(cmbYear.Text), cmbMonth.SelectedIndex + 1, cSession.DealerCode, CInt(cmbDealerCategory.SelectedValue), CStr(iDealerID), CType(cmbAccountManager.SelectedValue, Integer), sSelectedNetworks))
                End If
                Dim frmReceivers As frmVolumeBonusCalculateDetails
                frmReceivers = New frmVolumeBonusCalculateDetails
                frmReceivers.SalestarOwner = Me
                frmReceivers.DealerID = iDealerID
                frmReceivers.Details = mDealers
                frmReceivers.StartPosition = FormStartPosition.CenterParent
                frmReceivers.ShowDialog()
                frmReceivers.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only relabels the box; the rows themselves are changed in chkSelect_Click.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Try
            If chkSelect.Checked = False Then
                chkSelect.Text = "Select All"
            Else
                chkSelect.Text = "Deselect All"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' By the time Click fires the box has already toggled, so Checked holds the new state. Every
    ''' row of table 0 is set to 0 or 1 directly, and the label and intCount come from the row total
    ''' rather than from counting clicks.
    ''' </summary>
    Private Sub chkSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            Dim dstr As DataRow
            Dim mintCount As Integer
            For Each dstr In mDealers.Tables(0).Rows
                If chkSelect.Checked = False Then
                    dstr("SelectDealer") = 0
                Else
                    dstr("SelectDealer") = 1

                End If
                mintCount = mintCount + 1
            Next
            If chkSelect.Checked = True Then
                lblMsg.Text = mintCount & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed", "") & " / " & mintCount & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
                intCount = mintCount
            Else
                lblMsg.Text = mintCount & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed / 0 Selected", "")
                intCount = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedIndexChanged
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellEndEdit

    End Sub
#End Region

#Region "Calculate Commission / Restore Commission"
    ''' <summary>
    ''' Sends only the ticked rows for calculation. Nothing is sent and no message is shown when the
    ''' DataSet has no pending changes, that is, when no row has been edited since the search loaded
    ''' it.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvResults.Rows.Count = 0 Then Exit Sub
            ' The grid's current row keeps its tick in an open edit until that edit ends. A tick
            ' the user changed in the current cell is first ended into the row.
            Dim oEditingCell As IDataGridViewEditingCell = TryCast(dgvResults.CurrentCell, IDataGridViewEditingCell)
            If Not oEditingCell Is Nothing AndAlso oEditingCell.EditingCellValueChanged Then dgvResults.EndEdit()
            ' Commits the current row's pending edit from the DataRowView into the DataRow, so its
            ' tick counts both in GetChanges and in the Select below.
            Me.BindingContext(dvSearchData).EndCurrentEdit()
            If Not mDealers.GetChanges() Is Nothing Then
                ' Merging the chosen rows into a new DataSet copies their table schema and values,
                ' so the service receives just those dealers with all their columns.
                Dim drSelectedCommission As DataRow() = mDealers.Tables(0).Select("SelectDealer = 1")
                If drSelectedCommission.Length <> 0 Then
                    Dim ds As DataSet
                    ds = New DataSet()
                    ds.Merge(drSelectedCommission)

                    ' Year, month and sSelectedNetworks are those of the last search, because the
                    ' criteria stay locked until Cancel Search.
                    oWS.VolumeBonusCaculate(ds, Val(cmbYear.Text), cmbMonth.SelectedIndex + 1, cSession.DealerCode, sSelectedNetworks)
                    MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Successfully calculated volume bonus for month") & " :" & cmbMonth.Text & "  " & cmbYear.Text, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    MessageBox.Show(("Please select at least one dealer"), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub dgvResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.Sorted
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the advanced panel. Option Compare Text makes the Tag comparison case-insensitive.
    ''' After the first reveal, LoadAllLookupData fills the account manager and network lists, which
    ''' stay bound when the panel is hidden again.
    ''' </summary>
    Private Sub llAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            If VB.Trim(llAdvance.Tag) = SHOWADVANCE Then
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(HIDEADVANCE)
                llAdvance.Tag = HIDEADVANCE
                pnlAdvanceSearch.Visible = True
            Else
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE)
                llAdvance.Tag = SHOWADVANCE
                pnlAdvanceSearch.Visible = False
            End If

            LoadAllLookupData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Asks Common.GetReferenceData for the three lookup types, then reads each list from
    ''' cSession.ReferenceData. Each combo is bound only once, while its DataSource is still
    ''' Nothing: the dealer categories only while llAdvance.Tag is empty, and the account managers
    ''' and networks only while the advanced panel is showing.
    ''' </summary>
    Private Sub LoadAllLookupData()
        Try
            Dim rdList As wsReference.ReferenceDataType() = New wsReference.ReferenceDataType() {wsReference.ReferenceDataType.DealerCategoryData, _
                                                                                                     wsReference.ReferenceDataType.AccountManagerData, _
                                                                                                     wsReference.ReferenceDataType.NetworkListData}
            Common.GetReferenceData(rdList)
            If cmbDealerCategory.DataSource Is Nothing And IsNullOrEmpty(VB.Trim(llAdvance.Tag)) = True Then
                Dim dealerCategoryList As List(Of wsReference.ReferenceData) = Nothing
                Call cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.DealerCategoryData, dealerCategoryList)
                ' The array is one longer than the list because VB array bounds are inclusive. The
                ' list is copied into slots 1 to Count and slot 0 gets an "<< All >>" entry with
                ' ID 0, so 4 categories give a 5-entry combo.
                Dim refDataDealerCategoryArray As wsReference.ReferenceData() = New wsReference.ReferenceData(dealerCategoryList.Count) {}
                Dim refDataDealerCategory As New wsReference.ReferenceData
                refDataDealerCategory.ID = 0
                refDataDealerCategory.Name = Calritro.View.Common.mCommon.TranslateText("<< All >>")
                refDataDealerCategory.DataType = wsReference.ReferenceDataType.DealerCategoryData
                dealerCategoryList.CopyTo(0, refDataDealerCategoryArray, 1, dealerCategoryList.Count)
                refDataDealerCategoryArray.SetValue(refDataDealerCategory, 0)
                cmbDealerCategory.DataSource = refDataDealerCategoryArray
                cmbDealerCategory.DisplayMember = "Name"
                cmbDealerCategory.ValueMember = "ID"
            End If
            '-----------------------------------------
            If cmbAccountManager.DataSource Is Nothing And VB.Trim(llAdvance.Tag) = HIDEADVANCE Then
                Dim accountManagerList As List(Of wsReference.ReferenceData) = Nothing
                Call cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.AccountManagerData, accountManagerList)
                ' Same layout as the categories, with "<< Any >>" at index 0 and ID 0.
                Dim refDataAccountManagerArray As wsReference.ReferenceData() = New wsReference.ReferenceData(accountManagerList.Count) {}
                Dim refDataAccountManager As New wsReference.ReferenceData
                refDataAccountManager.ID = 0
                refDataAccountManager.Name = Calritro.View.Common.mCommon.TranslateText("<< Any >>")
                refDataAccountManager.DataType = wsReference.ReferenceDataType.AccountManagerData
                accountManagerList.CopyTo(0, refDataAccountManagerArray, 1, accountManagerList.Count)
                refDataAccountManagerArray.SetValue(refDataAccountManager, 0)
                cmbAccountManager.DataSource = refDataAccountManagerArray
                cmbAccountManager.DisplayMember = "Name"
                cmbAccountManager.ValueMember = "ID"

                'Load Network List
                Dim networkList As List(Of wsReference.ReferenceData) = Nothing
                Call cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.NetworkListData, networkList)
                ' An upper bound of Count - 1 gives exactly Count slots with no catch-all entry;
                ' leaving every network unchecked sends an empty network list.
                Dim refDataNetworkArray As wsReference.ReferenceData() = New wsReference.ReferenceData(networkList.Count - 1) {}
                Dim refDataNetwork As New wsReference.ReferenceData
                networkList.CopyTo(refDataNetworkArray)
                clstNetwork.DataSource = refDataNetworkArray
                clstNetwork.DisplayMember = "Name"
                clstNetwork.ValueMember = "ID"

            End If
            '------------------------------------------
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resets both the ID filter sent by the next search and the text the user sees.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        iSelectedDearlerIDs = ""
        txtSelectedDealers.Text = ""
    End Sub

    ''' <summary>
    ''' mSelectedDearlerIDs is emptied first so that a cancelled pick leaves no earlier value
    ''' behind; on OK its value is shown in txtSelectedDealers.
    ''' </summary>
    Private Sub btnDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            mSelectedDearlerIDs = ""
            Dim MySearchForm As New frmDealerSearch
            MySearchForm.SalestarOwner = Me
            MySearchForm.StartPosition = FormStartPosition.CenterParent
            If MySearchForm.ShowDialog() = DialogResult.OK Then
                txtSelectedDealers.Text = mSelectedDearlerIDs
            End If
            MySearchForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' llAdvance and the grid stay usable while the criteria are locked.
    ''' </summary>
    Private Sub EnableSearchCriteria(ByVal bstatus As Boolean)
        cmbDealerCategory.Enabled = bstatus
        cmbMonth.Enabled = bstatus
        cmbYear.Enabled = bstatus
        cmbDealerCategory.Enabled = bstatus
        cmbAccountManager.Enabled = bstatus
        txtSelectedDealers.Enabled = bstatus
        btnDealer.Enabled = bstatus
        btnClear.Enabled = bstatus
        clstNetwork.Enabled = bstatus
    End Sub


#Region "Refresh form"
    ''' <summary>
    ''' Unlocks the criteria and resets the label even when the grid is empty; the list itself is
    ''' cleared only when rows exist.
    ''' </summary>
    Private Sub btnCancelSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSearch.Click
        Try
            EnableSearchCriteria(True)
            intCount = 0
            lblMsg.Text = intCount & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed / 0 Selected", "")
            If dgvResults.RowCount = 0 Then Exit Sub

            Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Empties only the named dealer-list table in mDealers, so merged detail tables stay cached,
    ''' and resets Select All as an empty search does.
    ''' </summary>
    Private Sub Clear()
        Try

            If Not mDealers Is Nothing Then
                mDealers.Tables("tblValumeBonusDealerList").Rows.Clear()
            End If
            chkSelect.Checked = False
            chkSelect.Enabled = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
End Class
