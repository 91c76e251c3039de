' Lets the user find dealers through a web-service search and hands the chosen dealer, or a set of
' ticked dealers, back to the form that opened it, which is told apart by the type or name of
' SalestarOwner. Search calls the service and stores the reply in mdsSearchData, and
' DisplaySearchResults writes the found and displayed counts from tblCustomerSearch1.
' BindSearchResult must then run to wrap tblCustomerSearch in a read-only view, apply the Approved
' filter and colour on-stop and deleted rows. CreateGridColumnStyle has to build the columns
' before the first bind, because it clears them and adds a leading bSelect tick column only for
' multi-select owners. Option Compare Text makes the string comparisons in this file, such as the
' owner names and the Approved combo text, ignore case.
Option Compare Text

Imports System.ComponentModel
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common.ConstantGeneral

Public Class frmDealerSearch

    'List Values 
    Private mdsLookUps As DataSet
    ''' <summary>
    ''' The last search reply. Its tblCustomerSearch table holds the dealer rows and its
    ''' tblCustomerSearch1 table holds RecordsCount in row 0; it stays Nothing until a search has
    ''' run.
    ''' </summary>
    Private mdsSearchData As DataSet
    ''' <summary>
    ''' The DefaultView of tblCustomerSearch, with edits, deletes and new rows switched off, and
    ''' used as the grid's DataSource; btnSelect_Click casts the DataSource back to a DataView.
    ''' </summary>
    Private mdvSearchData As DataView

    'Member Variables
    Private miSaleEmployeeID As Integer

    'Form Control Variables
    Private Const SHOWADVANCE As String = "Advanced >>"
    ''' <summary>
    ''' The Tag of llAdvance holds one of these untranslated constants, while its Text holds the
    ''' translated form, so the toggle compares the Tag rather than the Text.
    ''' </summary>
    Private Const HIDEADVANCE As String = "<< Simple"
    ''' <summary>
    ''' Passed to DealerListForSale when a dealer is picked, and to the frmDealer opened by btnNew.
    ''' </summary>
    Private bCheckCreditTerms As Boolean = False
    ''' <summary>
    ''' Set to True by CreateGridColumnStyle when the bSelect tick column is added.
    ''' </summary>
    Private bAllowMulSelect As Boolean = False

    ''' <summary>
    ''' The display cap used by DisplaySearchResults: reset to 100 on every search and raised to the
    ''' full record count when Show All is requested.
    ''' </summary>
    Private NumberOfRecordsToBeDisplayed As Integer
    'Properties
    Public WriteOnly Property SaleEmployeeID() As Integer
        Set(ByVal Value As Integer)
            ' Read only by the distribution search, which sends -1 in place of 0.
            miSaleEmployeeID = Value
        End Set
    End Property

    Public Property CheckCreditTerms() As Boolean
        Get
            Return bCheckCreditTerms
        End Get
        Set(ByVal Value As Boolean)
            bCheckCreditTerms = Value
        End Set
    End Property

    ''' <summary>
    ''' Any exception from the collector call is swallowed, so closing the form is never interrupted
    ''' by it.
    ''' </summary>
    Private Sub frmDealerSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            mCommon.CallGarbageCollector()
        Catch ex As Exception

        End Try


    End Sub

#Region "Form Events"
    Private Sub frmSaleSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The count label and Show All link stay hidden until DisplaySearchResults has a
            ' result to report.
            NumberOfRecordsToBeDisplayed = 100
            lblSearchResults.Visible = False
            lnkShowAll.Visible = False

            Me.Text = Calritro.View.Common.mCommon.TranslateText("dealer search")
            ' The Tag starts in the simple state, so the first click on llAdvance opens the
            ' advanced panel.
            llAdvance.Tag = SHOWADVANCE

            ' A distribution owner runs no search here, and only frmSaleBase owners get the
            ' load-time search. Any other owner opens with an empty grid until the user searches.
            If SalestarOwner.Name = "frmSaleDistribution" Then
                'The form load event needs not invoke a search getting all results as this will get the data source of the grid view which will cause the code already written for distribution search to be re written . Therefore a search parameter been added to distribution which will send a return data set with no tables similar to frmBase
            ElseIf TypeOf (SalestarOwner) Is frmSaleBase Then
                ' With bLoading True, Search ignores the criteria fields and sends blank criteria,
                ' apart from the logged-in employee, the source combo value and the dealer code.
                Search(True)
            Else
            End If

            ' The Select All and Select None links are left visible for the three owner types in
            ' the outer test. For other owners, the inner test decides whether the links are
            ' hidden.
            If Not TypeOf SalestarOwner Is frmSelfBill AndAlso Not TypeOf SalestarOwner Is frmSelfbillSearch AndAlso Not TypeOf SalestarOwner Is frmVolumeBonusCalculate Then
                If Not (TypeOf SalestarOwner Is frmDealerPriceBookCategory AndAlso TypeOf SalestarOwner Is frmDealerSellingPriceBookCategory) Then
                    'This is checked so that when coming from the Dealerpricebook Category links are hidden
                    lnkSelectAll.Visible = False
                    lnkSelectNone.Visible = False
                End If
            End If

            ' AutoGenerateColumns is set to False inside, so only the columns built there appear
            ' when results are bound.
            CreateGridColumnStyle()

            ' Results exist here only if the load search ran. The columns are made first, so
            ' the on-stop and deleted colours given as they are bound stay.
            If Not mdsSearchData Is Nothing Then
                BindSearchResult()
            End If

            ' For these owners the New button is hidden and the Approved filter is preset.
            ' BindSearchResult reads this combo text to choose its RowFilter.
            If TypeOf SalestarOwner Is frmSaleDistribution Or TypeOf SalestarOwner Is frmFulfilmentSales Or TypeOf SalestarOwner Is frmDealerReturn Or TypeOf SalestarOwner Is frmDealerReturnNew Or TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Or TypeOf SalestarOwner Is frmSettleStandedInvoice Then
                btnNew.Visible = False
                cmbApproved.Text = "Approved"
            Else
                ' The translated "<< All >>" text matches neither case in BindSearchResult, so it
                ' adds no row filter.
                cmbApproved.Text = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            End If

            ' The rights checks apply only when the main form opened the search. Select and New
            ' are disabled unless either right is held, and New also needs right 128 on its own.
            Dim bAlter As Boolean = False
            If SalestarOwner.Name = "frmMain" Then
                If mCommon.CheckUserRight(275, bAlter, False) OrElse mCommon.CheckUserRight(128, bAlter, False) Then
                Else
                    btnSelect.Enabled = False
                    btnNew.Enabled = False
                End If

                If mCommon.CheckUserRight(128, bAlter, False) = False Then
                    btnNew.Enabled = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbSource from the first table returned by mCommon.ListSource(0) and selects its first
    ''' row. An empty table makes SelectedIndex = 0 fail, and that error ends in the message box.
    ''' </summary>
    Private Sub ListSource()
        Try
            Dim dsS As DataSet = mCommon.ListSource(0)
            With cmbSource
                .DisplayMember = "Name"
                .ValueMember = "SourceID"
                .DataSource = dsS.Tables(0)
                .SelectedIndex = 0

            End With
            dsS = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub llAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            ' Flips both the Tag and the translated Text together, so the next click sees the
            ' opposite state.
            If Trim(CStr(llAdvance.Tag)) = SHOWADVANCE Then
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(HIDEADVANCE)
                llAdvance.Tag = HIDEADVANCE

                pnlAdvanceSearch.Visible = True
            Else
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE)
                llAdvance.Tag = SHOWADVANCE

                pnlAdvanceSearch.Visible = False
            End If
            ' Runs on every toggle, closing as well as opening. It reloads the category, account
            ' manager and source combos, so each of them returns to its first entry.
            LoadAllLookupData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Search only fetches the data and updates the counts; the grid changes only when
            ' BindSearchResult runs next.
            Search()

            BindSearchResult()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Placed in Finally so the wait cursor is cleared even when the search or bind throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Try


            ' Multi-select owners take every ticked row at once and never reach the single-dealer
            ' checks below.
            If TypeOf SalestarOwner Is frmSelfBill OrElse TypeOf SalestarOwner Is frmSelfbillSearch OrElse TypeOf SalestarOwner Is frmDealerPriceBookCategory OrElse TypeOf SalestarOwner Is frmDealerSellingPriceBookCategory OrElse TypeOf SalestarOwner Is frmVolumeBonusCalculate Then

                If dgvDetails.DataSource Is Nothing Then Exit Sub


                Dim strTemp As String = ""
                Dim strID As String = ""
                ' Table.Select works on the whole DataTable, so ticked rows hidden by the approved
                ' RowFilter are still included.
                Dim dtDept As DataTable = (CType(dgvDetails.DataSource, DataView)).Table
                For Each dr As DataRow In dtDept.Select("bSelect=1") ' Only the Selected Dealers are added to the form 
                    ' With two ticked rows, named A and B and with IDs 5 and 9, the loop builds
                    ' "A, B, " and "5,9,".
                    strTemp = strTemp + dr.Item("OrganisationName") + ", "
                    strID += dr.Item("CustomerID") & ","
                Next

                ' If nothing is ticked the dialog stays open. This check also keeps the Substring
                ' calls below from being given a negative length.
                If strID = "" Then
                    mCommon.MsgBox("Please select dealer", MsgBoxStyle.OkOnly, "salestar connect")
                    Exit Sub
                End If

                If TypeOf SalestarOwner Is frmSelfBill Then
                    ' The Substring calls drop the trailing ", " (two characters) and "," (one
                    ' character); for the example above this gives "A, B" and "5,9".
                    CType(SalestarOwner, frmSelfBill).mSelectedDearlerIDs = strTemp.Substring(0, strTemp.Length - 2)
                    CType(SalestarOwner, frmSelfBill).iSelectedDearlerIDs = strID.Substring(0, strID.Length - 1)
                ElseIf TypeOf SalestarOwner Is frmSelfbillSearch Then
                    CType(SalestarOwner, frmSelfbillSearch).mSelectedDearlerIDs = strTemp.Substring(0, strTemp.Length - 2)
                    CType(SalestarOwner, frmSelfbillSearch).iSelectedDearlerIDs = strID.Substring(0, strID.Length - 1)
                ElseIf TypeOf SalestarOwner Is frmDealerPriceBookCategory Then
                    CType(SalestarOwner, frmDealerPriceBookCategory).mSelectedDearlerIDs = strTemp.Substring(0, strTemp.Length - 2)
                    CType(SalestarOwner, frmDealerPriceBookCategory).iSelectedDearlerIDs = strID.Substring(0, strID.Length - 1)
                ElseIf TypeOf SalestarOwner Is frmDealerSellingPriceBookCategory Then
                    CType(SalestarOwner, frmDealerSellingPriceBookCategory).mSelectedDearlerIDs = strTemp.Substring(0, strTemp.Length - 2)
                    CType(SalestarOwner, frmDealerSellingPriceBookCategory).iSelectedDearlerIDs = strID.Substring(0, strID.Length - 1)
                ElseIf TypeOf SalestarOwner Is frmVolumeBonusCalculate Then
                    CType(SalestarOwner, frmVolumeBonusCalculate).mSelectedDearlerIDs = strTemp.Substring(0, strTemp.Length - 2)
                    CType(SalestarOwner, frmVolumeBonusCalculate).iSelectedDearlerIDs = strID.Substring(0, strID.Length - 1)

                End If
                ' Setting DialogResult closes a modal dialog. Exit Sub then skips the
                ' single-dealer path and the Close calls at the end.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Exit Sub
            End If

            ' With no current row, the handler returns without a message.
            If dgvDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvDetails.CurrentRow.Index <= -1 Then
                mCommon.MsgBox("Please select a dealer.", MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If

            ' The CurrencyManager for the grid's DataView gives the current row, and its Position
            ' is reused as the list index for the main-form navigation below.
            Dim cmCurrent As System.Windows.Forms.CurrencyManager = CType(Me.BindingContext.Item(dgvDetails.DataSource), System.Windows.Forms.CurrencyManager)
            ' The grid row only supplies the CustomerID. The row handed to owners comes from a
            ' fresh DealerListForSale reply, taken as row 0 of its tblCustomerSearch table.
            Dim drvCurrent As DataRowView = CType(cmCurrent.Current, DataRowView)

            'Call WS to Ensure The Account is Active and Approved 
            Dim drDealer As DataRow = oWS.DealerListForSale(CInt(drvCurrent.Row("CustomerID")), bCheckCreditTerms, cSession.DealerCode).Tables("tblCustomerSearch").Rows(0)

            ' The checks run in this order: deleted, inactive, unapproved, then on stop. The first
            ' three block the pick, while on stop only warns and carries on. A DBNull counts as
            ' False, so a null bActive or IsApproved blocks the pick, while a null bDeleted does
            ' not.
            If TypeOf SalestarOwner Is frmSaleBase Then
                If CType(IIf(IsDBNull(drDealer("bDeleted")), False, drDealer("bDeleted")), Boolean) Then
                    mCommon.MsgBox("Cannot select a deleted dealer.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf Not CType(IIf(IsDBNull(drDealer("bActive")), False, drDealer("bActive")), Boolean) Then
                    mCommon.MsgBox("The selected dealer is an inactive dealer.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf Not CType(IIf(IsDBNull(drDealer("IsApproved")), False, drDealer("IsApproved")), Boolean) Then
                    mCommon.MsgBox("The selected dealer is not approved for sales.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf CType(IIf(IsDBNull(drDealer("bOnStop")), False, drDealer("bOnStop").ToString), Boolean) Then
                    mCommon.MsgBox("You have selected a dealer who is set on stop.", MsgBoxStyle.Information, "salestar connect")
                End If
                'If the selected dealer has different currency than dealer already selected on Sale Order
                If Not IsNullOrEmpty(CType(SalestarOwner, frmSaleBase).SaleCustomer) AndAlso Not mCommon.CompareValues(IIf(IsDBNull(CType(SalestarOwner, frmSaleBase).SaleCustomer()("CurrencyID")), 0, CType(SalestarOwner, frmSaleBase).SaleCustomer()("CurrencyID")), IIf(IsDBNull(drDealer("CurrencyID")), 0, drDealer("CurrencyID")), True) Then
                    ' Reached when the owner already holds a customer and mCommon.CompareValues
                    ' finds the two CurrencyIDs differ, with DBNull read as 0. For example, an
                    ' existing currency of 2 against a null on the new dealer compares 2 with 0,
                    ' and the pick is blocked.
                    mCommon.MsgBox("Cannot select this dealer since the selected dealer has a different currency than the dealer already selected in the sale order.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                ' The owner's customer is replaced only after every blocking check has passed.
                CType(SalestarOwner, frmSaleBase).SaleCustomer = drDealer

            ElseIf TypeOf SalestarOwner Is frmManager Then
                CType(SalestarOwner, frmManager).DistributionInvoicePendingDealer = drDealer
            ElseIf TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Then
                CType(SalestarOwner, frmDealerConnectionRegistrationManually).SaleDealer = drDealer
            ElseIf TypeOf SalestarOwner Is frmAccStatement Then
                CType(SalestarOwner, frmAccStatement).Customer = drDealer
            ElseIf TypeOf SalestarOwner Is frmFulfilmentSales Then

                ' Fulfilment owners get the same four checks as sale owners, but no currency
                ' comparison.
                If CType(IIf(IsDBNull(drDealer("bDeleted")), False, drDealer("bDeleted")), Boolean) Then
                    mCommon.MsgBox("Cannot select a deleted dealer.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf Not CType(IIf(IsDBNull(drDealer("bActive")), False, drDealer("bActive")), Boolean) Then
                    mCommon.MsgBox("The selected dealer is an inactive dealer.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf Not CType(IIf(IsDBNull(drDealer("IsApproved")), False, drDealer("IsApproved")), Boolean) Then
                    mCommon.MsgBox("The selected dealer is not approved for sales.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf CType(IIf(IsDBNull(drDealer("bOnStop")), False, drDealer("bOnStop").ToString), Boolean) Then
                    mCommon.MsgBox("You have selected a dealer who is set on stop.", MsgBoxStyle.Information, "salestar connect")
                End If
                CType(SalestarOwner, frmFulfilmentSales).SaleDealer = drDealer
            ElseIf TypeOf SalestarOwner Is frmInvoice Then
                CType(SalestarOwner, frmInvoice).SelectedCustOrDealer = drDealer
            ElseIf TypeOf SalestarOwner Is frmMain Then
                ' The main form opens the dealer editor instead of returning a row. bAlter is
                ' passed to the frmDealer constructor and tested afterwards, and the editor is
                ' shown only while bAlter is True.
                Dim bAlter As Boolean = True
                Me.Cursor = cSession.BusyMousePointer
                Dim frm As New frmDealer(CInt(drDealer("CustomerID").ToString), bAlter)
                Me.Cursor = cSession.NormalMousePointer
                If bAlter Then
                    Dim iCustomerID As Integer
                    ' DealerID is set only when the CustomerID text parses as an Integer.
                    If Integer.TryParse(drDealer("CustomerID").ToString, iCustomerID) Then
                        frm.DealerID = CInt(drDealer("CustomerID").ToString)
                    End If
                    ' Previous and Next step through the search's result list, in the grid's order.
                    Dim alDealerIDs As New ArrayList
                    ' The IDs are gathered from the grid's DataView, the same view whose Position
                    ' was read above, so the index passed with the list points at the picked
                    ' dealer.
                    For Each drvDealer As DataRowView In CType(dgvDetails.DataSource, DataView)
                        alDealerIDs.Add(CInt(drvDealer("CustomerID")))
                    Next
                    frm.SetDealerList(alDealerIDs, cmCurrent.Position)
                    frm.SalestarOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()
                Else
                End If
                ' The editor is disposed whether or not it was shown.
                frm.Dispose()
            ElseIf TypeOf SalestarOwner Is frmDealerReturnNew Then
                CType(SalestarOwner, frmDealerReturnNew).SaleCustomer = drDealer
            ElseIf TypeOf SalestarOwner Is frmDealerReturn Then
                CType(SalestarOwner, frmDealerReturn).SaleCustomer = drDealer
            ElseIf TypeOf SalestarOwner Is frmSettleStandedInvoice Then
                CType(SalestarOwner, frmSettleStandedInvoice).Customer = drDealer
            ElseIf TypeOf SalestarOwner Is frmContra Then
                CType(SalestarOwner, frmContra).Customer = drDealer
            ElseIf SalestarOwner.Name = "frmConnectionImportNew" Then
                'Call WS to Get the Dealer Name Matching to Selected Network ID
                Dim dsResult As DataSet = oWS.DealerNetworkList(cSession.DealerCode, CInt(drDealer("CustomerID")))
                ' For the connection import form, the dealer must belong to the network the owner
                ' is importing. cDealer receives the NetworkDealerCode of the first matching
                ' network row, or an empty string when none matches.
                Dim drFilteredList() As DataRow
                If dsResult.Tables(0).Rows.Count > 0 Then
                    drFilteredList = dsResult.Tables(0).Select("NetworkId = " & CType(SalestarOwner, frmConnectionImportNew).iFileNetworkID)
                    If drFilteredList.Length > 0 Then
                        CType(SalestarOwner, frmConnectionImportNew).cDealer = drFilteredList(0)("NetworkDealerCode").ToString
                    Else
                        CType(SalestarOwner, frmConnectionImportNew).cDealer = ""
                    End If
                Else
                    CType(SalestarOwner, frmConnectionImportNew).cDealer = ""
                End If
                ' An empty code blocks the pick and leaves the search open.
                If CType(SalestarOwner, frmConnectionImportNew).cDealer = "" Then
                    mCommon.MsgBox("This dealer is not a member of the selected network.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            ElseIf SalestarOwner.Name = "frmConnectionImportMap" Then
                ' The mapping form receives the name, ID and reference, and its dealer text box is
                ' filled directly.
                CType(SalestarOwner, frmConnectionImportMap).fileDealerName = CType(drDealer.Item("organisationName"), String)
                CType(SalestarOwner, frmConnectionImportMap).fileDealerId = CType(drDealer.Item("CustomerID"), Integer)
                CType(SalestarOwner, frmConnectionImportMap).fileDealerReference = CType(drDealer.Item("CustomerReference"), String)
                CType(SalestarOwner, frmConnectionImportMap).txtDealer.Text = CType(drDealer.Item("organisationName"), String)
            End If
            ' The search stays open after a main-form pick, so further dealers can be opened from
            ' the same results. Every other owner closes it.
            If TypeOf SalestarOwner Is frmMain Then
            ElseIf TypeOf SalestarOwner Is frmDealerReturn Then
                Me.Close()
                Exit Sub
            Else
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the pointer in every case, including the busy pointer set in the main-form
            ' branch.
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Reuses the Select logic with no sender or arguments; the handler has no Handles clause.
    ''' </summary>
    Private Sub dgResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            btnSelect_Click(Nothing, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a blank dealer form, using ID 0 and the current credit-terms setting, with this search
    ''' as its owner. The results are not searched again afterwards.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim iCustID As Integer = 0
        Dim bAlter As Boolean = True

        Dim frmSC As New frmDealer(iCustID, bAlter)
        frmSC.StartPosition = FormStartPosition.CenterScreen
        frmSC.CheckCreditTerms = bCheckCreditTerms
        frmSC.SalestarOwner = Me
        frmSC.ShowDialog()
        frmSC.Dispose()

    End Sub

    ''' <summary>
    ''' Pressing Enter in any of these criteria fields runs the same search and bind as the Search
    ''' button.
    ''' </summary>
    Private Sub txtDealerRef_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDealerRef.KeyUp, txtContactName.KeyUp, txtName.KeyUp, txtPostCode.KeyUp, cmbDealerCategory.KeyUp, cmbAccountManager.KeyUp, txtPhoneNo.KeyUp, txtAlternativeDRef.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                Search()
                BindSearchResult()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick

        ' Ticking applies only to multi-select owners, the only ones whose grid gets the bSelect
        ' column and has ReadOnly switched off.
        If TypeOf SalestarOwner Is frmSelfBill Or TypeOf SalestarOwner Is frmSelfbillSearch Or TypeOf SalestarOwner Is frmDealerPriceBookCategory Or TypeOf SalestarOwner Is frmDealerSellingPriceBookCategory Or TypeOf SalestarOwner Is frmVolumeBonusCalculate Then
            If dgvDetails.DataSource Is Nothing Then Exit Sub

            Dim sColumnName As String = dgvDetails.Columns(e.ColumnIndex).Name

            Select Case sColumnName
                ' The column is matched by name, but the write uses column index 0. This works
                ' because CreateGridColumnStyle adds bSelect before every other column.
                Case "bSelect"
                    'toggle 
                    dgvDetails(0, e.RowIndex).Value = Not CType(dgvDetails(0, e.RowIndex).Value, Boolean)

            End Select

        End If

    End Sub

    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        Try
            ' An empty grid has nothing to colour, so no bind happens.
            If dgvDetails.Rows.Count = 0 Then Exit Sub
            ' Binds again so the on-stop and deleted colours are worked out afresh for the rows in
            ' their sorted order.
            BindSearchResult()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Builds mdsLookUps from the customer category and dealer manager services, then inserts a
    ''' translated placeholder row with ID 0 at the top of each table. Authentication faults from
    ''' the manager call show a message and return False; other errors are rethrown to the outer
    ''' handler, which shows them.
    ''' </summary>
    Private Function LoadLookups() As Boolean
        Dim dr As DataRow
        Try

            mdsLookUps = New DataSet
            mdsLookUps.Merge(oWS.CustomerCategoryList(-1, "Dealer", cSession.DealerCode))

            'for account manager
            Dim cSalestarAuthentication As New cSalestarAuthentication
            Try
                cSalestarAuthentication.UserName = cSession.UserName
                cSalestarAuthentication.Password = cSession.Password
                ' The manager list call is made with the session user's credentials attached to
                ' oWS.
                oWS.cSalestarAuthenticationValue = cSalestarAuthentication
                mdsLookUps.Merge(oWS.DealerMangerList(True, cSession.DealerCode))
                LoadLookups = True
            Catch excep As System.Web.Services.Protocols.SoapException

                If excep.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf excep.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                Throw ex
            End Try

            ' The ID 0 rows give the combos an unfiltered first choice.
            dr = mdsLookUps.Tables("tblCustomerCategory").NewRow
            dr.Item("CustomerCategoryID") = 0
            dr.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            mdsLookUps.Tables("tblCustomerCategory").Rows.InsertAt(dr, 0)
            dr = Nothing

            dr = mdsLookUps.Tables("tblemployee").NewRow()
            dr.Item("EmployeeID") = 0
            dr.Item("FullName") = Calritro.View.Common.mCommon.TranslateText("<< Any >>")
            mdsLookUps.Tables("tblemployee").Rows.InsertAt(dr, 0)
            dr = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Binds the two combos to the tables made by LoadLookups and selects the placeholder row at
    ''' index 0, so LoadLookups has to have filled mdsLookUps first.
    ''' </summary>
    Private Function BindLookups()
        Try

            With cmbDealerCategory
                .DisplayMember = "Name"
                .ValueMember = "CustomerCategoryID"
                .DataSource = mdsLookUps.Tables("tblCustomerCategory")
                .SelectedIndex = 0
            End With

            'for account manager
            With cmbAccountManager
                .DisplayMember = "FullName"
                .ValueMember = "EmployeeID"
                .DataSource = mdsLookUps.Tables("tblemployee")
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Picks one of three service calls. bLoading sends blank criteria. The distribution variant is
    ''' used when the tblSystemSetting row with SystemSettingID 77 exists, its Value is True and the
    ''' owner is frmSaleDistribution. Every other search uses the display variant with the form's
    ''' fields.
    ''' </summary>
    Private Function Search(Optional ByVal bLoading As Boolean = False, Optional ByVal bShowAll As Boolean = False)
        Dim ds As DataSet
        Try
            If bLoading Then
                ds = oWS.DealerSearchWithVatNumberForDisplay("", "", "", "", "", "", True, "", "", "", 0, "", "", False, "", 0, 0, "", "", cSession.LogedInEmployeeID, "", CInt(cmbSource.SelectedValue), cSession.DealerCode, 0, False, bShowAll)
            Else
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=77").Length > 0 AndAlso _
                 cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=77")(0)("Value") = True AndAlso _
                 TypeOf SalestarOwner Is frmSaleDistribution Then

                    ' The contact name text fills both of the first two criteria. In the slot
                    ' where the display call sends the source combo value, this call sends
                    ' miSaleEmployeeID, with 0 turned into -1. It sends no Approved combo index.
                    ds = oWS.DealerSearchWithVatNumberForDistribution(txtContactName.Text.Trim, txtContactName.Text.Trim, "", txtName.Text.Trim, "", txtDealerRef.Text.Trim, chkActive.Checked, txtPostCode.Text.Trim, "", "", 0, "", "", False, txtAlternativeDRef.Text.Trim, CInt(cmbDealerCategory.SelectedValue), CInt(cmbAccountManager.SelectedValue), txtPhoneNo.Text.Trim, txtDealerNetworkCode.Text.Trim, cSession.LogedInEmployeeID, txtVatNumber.Text.Trim, CInt(IIf(miSaleEmployeeID = 0, -1, miSaleEmployeeID)), cSession.DealerCode, chkOnlyDeleted.Checked, bShowAll)
                Else
                    ' The display call passes the Approved combo's SelectedIndex as well as the
                    ' source combo value. bShowAll is passed through, so the service decides how
                    ' many rows come back.
                    ds = oWS.DealerSearchWithVatNumberForDisplay(txtContactName.Text.Trim, txtContactName.Text.Trim, "", txtName.Text.Trim, "", txtDealerRef.Text.Trim, chkActive.Checked, txtPostCode.Text.Trim, "", "", 0, "", "", False, txtAlternativeDRef.Text.Trim, CInt(cmbDealerCategory.SelectedValue), CInt(cmbAccountManager.SelectedValue), txtPhoneNo.Text.Trim, txtDealerNetworkCode.Text.Trim, cSession.LogedInEmployeeID, txtVatNumber.Text.Trim, CInt(cmbSource.SelectedValue), cSession.DealerCode, cmbApproved.SelectedIndex, chkOnlyDeleted.Checked, bShowAll)
                End If
            End If
            ' The earlier reply is replaced even when the new one is empty. The counts are then
            ' refreshed, but the grid only changes when the caller runs BindSearchResult.
            mdsSearchData = ds
            DisplaySearchResults(bShowAll)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function BindSearchResult()
        Try
            Dim catStr As String
            ' The view comes from the current reply, so this must run after Search.
            mdvSearchData = mdsSearchData.Tables("tblCustomerSearch").DefaultView
            With mdvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With

            ' With Option Compare Text, the cases also match the text in other letter cases; any
            ' other text sets no filter here.
            catStr = cmbApproved.Text()
            Select Case catStr
                Case "Approved"
                    mdvSearchData.RowFilter = "isapproved = True"
                Case "Unapproved"
                    mdvSearchData.RowFilter = "isapproved = False"
            End Select


            ' The grid's columns were made by CreateGridColumnStyle, so binding fills those
            ' columns rather than creating new ones.
            dgvDetails.DataSource = mdvSearchData


            ' Coloring the Text on the grid if row is onStop
            Dim bOnStop As Boolean = False
            For Each dgvDetailsRow As DataGridViewRow In dgvDetails.Rows
                ' A DBNull in the on-stop cell counts as not on stop. An on-stop row gets red text
                ' in every column.
                bOnStop = CType(IIf(dgvDetailsRow.Cells.Item("bonstop").Value Is DBNull.Value, False, dgvDetailsRow.Cells.Item("bonstop").Value), Boolean)
                If bOnStop Then
                    For Each dgvCol As DataGridViewColumn In dgvDetails.Columns
                        dgvDetailsRow.Cells(dgvCol.Name).Style.ForeColor = Color.Red
                    Next
                End If

                Dim colorGrey As Color
                ' Deleted rows get this light grey back colour across every column. A row that is
                ' both on stop and deleted shows red text on grey.
                colorGrey = Color.FromArgb(&HD8, &HD8, &HD8)
                If CType(IIf(dgvDetailsRow.Cells("bDeleted").Value Is DBNull.Value, False, dgvDetailsRow.Cells("bDeleted").Value), Boolean) Then
                    For Each dgvCol As DataGridViewColumn In dgvDetails.Columns
                        dgvDetailsRow.Cells(dgvCol.Name).Style.BackColor = colorGrey
                    Next
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Sets up a read-only, full-row, single-selection grid and rebuilds all of its columns. For
    ''' multi-select owners, it switches ReadOnly off and adds the bSelect column first, at index 0.
    ''' </summary>
    Private Function CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.ReadOnly = True
            dgvDetails.MultiSelect = False

            Dim cols As DataGridViewColumnCollection = dgvDetails.Columns

            'style's clean
            cols.Clear()

            If TypeOf SalestarOwner Is frmSelfBill Or TypeOf SalestarOwner Is frmSelfbillSearch Or TypeOf SalestarOwner Is frmDealerPriceBookCategory Or TypeOf SalestarOwner Is frmDealerSellingPriceBookCategory Or TypeOf SalestarOwner Is frmVolumeBonusCalculate Then
                dgvDetails.ReadOnly = False
                cols.Add(mCommon.AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, ""))
                bAllowMulSelect = True
            End If

            'add columns
            cols.Add(mCommon.AddDataGridViewColumn("Reference", "CustomerReference", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Name", "OrganisationName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Main Contact Name", "MainContactName", 180, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Account Manager", "AccountManagerName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Deleted", "bDeleted", 55, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("On Stop", "bonstop", 45, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Active", "bActive", 50, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Approved", "IsApproved", 65, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Source", "Source", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
            cols.Add(mCommon.AddDataGridViewColumn("Approved Networks", "ApprovedNetworks", 110, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the category and account manager reference lists through GetReferenceData and reads
    ''' them back from cSession.ReferenceData. Each list is copied into an array behind a translated
    ''' placeholder with ID 0, and the source combo is filled from reference type 105. If either
    ''' lookup is missing from the session, its list stays Nothing and the Count call fails into the
    ''' message box.
    ''' </summary>
    Private Sub LoadAllLookupData()
        Try
            Dim objType(1) As wsReference.ReferenceDataType
            objType(0) = wsReference.ReferenceDataType.CustomerCategory
            objType(1) = wsReference.ReferenceDataType.SalestarEmployeeWithFullName
            GetReferenceData(objType)
            Dim listCustomerCategory As List(Of ReferenceData) = Nothing
            Dim listEmployeeWithFullName As List(Of ReferenceData) = Nothing

            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.CustomerCategory, listCustomerCategory)
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.SalestarEmployeeWithFullName, listEmployeeWithFullName)

            ' In VB the array bound is the upper index, so Count 3 gives four slots, 0 to 3. The
            ' list is copied into slots 1 to 3, and the placeholder goes into slot 0.
            Dim arrIntakeActionList As ReferenceData() = New ReferenceData(listCustomerCategory.Count) {}
            Dim arrAccountManager As ReferenceData() = New ReferenceData(listEmployeeWithFullName.Count) {}

            Dim listItemCategory As New ReferenceData
            Dim listItemAccountManager As New ReferenceData

            listItemCategory.ID = 0
            listItemCategory.Name = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            listItemCategory.DataType = wsReference.ReferenceDataType.CustomerCategory

            listCustomerCategory.CopyTo(0, arrIntakeActionList, 1, listCustomerCategory.Count)
            arrIntakeActionList.SetValue(listItemCategory, 0)

            ' These assignments replace any data source set earlier by BindLookups.
            cmbDealerCategory.DataSource = arrIntakeActionList
            cmbDealerCategory.DisplayMember = "Name"
            cmbDealerCategory.ValueMember = "ID"

            listItemAccountManager.ID = 0
            listItemAccountManager.Name = Calritro.View.Common.mCommon.TranslateText("<< Any >>")
            listItemAccountManager.DataType = wsReference.ReferenceDataType.SalestarEmployeeWithFullName

            listEmployeeWithFullName.CopyTo(0, arrAccountManager, 1, listEmployeeWithFullName.Count)
            arrAccountManager.SetValue(listItemAccountManager, 0)

            cmbAccountManager.DataSource = arrAccountManager
            cmbAccountManager.DisplayMember = "Name"
            cmbAccountManager.ValueMember = "ID"


            Dim objTypeUtility(0) As Integer
            objTypeUtility(0) = 105
            Dim listSource As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) = ReferenceDataSelectFromAPI(objTypeUtility)
            ' The last argument and the "<< Any >>" text are handed to
            ' mCommon.GetReferenceDataList together with cmbSource.
            mCommon.GetReferenceDataList(listSource, 105, "<< Any >>", cmbSource, True)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try


    End Sub


    ''' <summary>
    ''' Only the visible grid rows are ticked, while Select reads ticks from the whole table, so
    ''' rows hidden by the approved filter keep whatever state they had.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Try
            If dgvDetails.DataSource Is Nothing Then Exit Sub
            If dgvDetails.RowCount = 0 Then Exit Sub

            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                dgvRow.Cells.Item("bSelect").Value = True
            Next
            mdsSearchData.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Works like Select All, clearing the ticks on the visible rows only.
    ''' </summary>
    Private Sub lnkSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        Try
            If dgvDetails.DataSource Is Nothing Then Exit Sub
            If dgvDetails.RowCount = 0 Then Exit Sub

            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                dgvRow.Cells.Item("bSelect").Value = False
            Next
            mdsSearchData.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Focusing Select and sending Enter presses that button, so a double-click follows the same
    ''' path as clicking Select. Any error here is ignored.
    ''' </summary>
    Private Sub dgvDetails_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellDoubleClick
        Try

            btnSelect.Focus()
            SendKeys.Send("{Enter}")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the search again with bShowAll, using the current field values even if the grid came
    ''' from the load-time search. It then rebinds, reports found and displayed as the same
    ''' RecordsCount, and disables the link.
    ''' </summary>
    Private Sub lnkShowAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Dim sRecordCount As String
        Try
            If dgvDetails.DataSource Is Nothing Then Exit Sub

            Me.Cursor = cSession.BusyMousePointer

            Search(, True)
            BindSearchResult()

            ' This text replaces the label set by DisplaySearchResults. It translates the "found"
            ' part too and reports no cap.
            sRecordCount = mdsSearchData.Tables("tblCustomerSearch1").Rows(0).Item("RecordsCount")
            lblSearchResults.Text = sRecordCount & " " & Calritro.View.Common.mCommon.TranslateText("record(s) found") & ", " & sRecordCount & " " & Calritro.View.Common.mCommon.TranslateText("record(s) displayed.")

            lnkShowAll.Enabled = False

            Me.Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works only on the counts: RecordsCount, from row 0 of tblCustomerSearch1, is compared with
    ''' the cap of 100. The rows that the grid actually shows come from the service reply.
    ''' </summary>
    Private Sub DisplaySearchResults(ByVal bShowAll As Boolean)
        Dim iRecordCount, iDisplayCount As Integer

        Try
            NumberOfRecordsToBeDisplayed = 100
            lblSearchResults.Text = ""

            lblSearchResults.Text = mdsSearchData.Tables("tblCustomerSearch1").Rows(0).Item("RecordsCount") & " record(s) found, "

            ' With 250 records the link is enabled, and the label reads "250 record(s) found, 100
            ' record(s) displayed." followed by the Show All hint. With 40 records the link is
            ' shown but disabled.
            If NumberOfRecordsToBeDisplayed < mdsSearchData.Tables("tblCustomerSearch1").Rows(0).Item("RecordsCount") Then
                pnlSearchStatus.Visible = True
                lnkShowAll.Visible = True
                lnkShowAll.Enabled = True
                lblSearchResults.Visible = True
            Else
                lblSearchResults.Visible = True
                lnkShowAll.Visible = True
                lnkShowAll.Enabled = False
            End If

            iRecordCount = CInt(mdsSearchData.Tables("tblCustomerSearch1").Rows(0).Item("RecordsCount"))

            ' With Show All, the cap becomes the full count, so iDisplayCount equals iRecordCount
            ' and the hint is left out: 250 records give "250 record(s) displayed."
            If bShowAll Then NumberOfRecordsToBeDisplayed = iRecordCount
            ' The smaller of the count and the cap: 40 records with a cap of 100 gives 40, and 250
            ' records with a cap of 100 gives 100.
            iDisplayCount = CInt(IIf(iRecordCount < NumberOfRecordsToBeDisplayed, iRecordCount, NumberOfRecordsToBeDisplayed))

            If iDisplayCount < iRecordCount Then
                lblSearchResults.Text += iDisplayCount & " " & Calritro.View.Common.mCommon.TranslateText("record(s) displayed. (Click ‘Show All’ to display the rest of the records)")
            Else
                lblSearchResults.Text += iDisplayCount & " " & Calritro.View.Common.mCommon.TranslateText("record(s) displayed.")
            End If

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
