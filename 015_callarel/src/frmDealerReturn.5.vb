' Runs the dealer return form: its buttons create, open, save, complete, cancel and print a
' return, and setControls and NewOpenEnable switch which actions are open at each stage. Header
' fields are read from the form controls into a tblDealerReturn row, and detail rows are checked
' by ValidateDealerReturnDetailInput. The DataSet is then compressed, sent through
' Common.oWS.SaveDealerReturnByteWithTransaction, and the reply is decompressed. SaveReturn writes
' into the shared mDealerReturn DataSet, while save builds a separate mdsDealertReturn from cloned
' schemas. Option Compare Text makes string = and <> comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealerReturn
    Inherits frmBase

#Region "Proceedures"
    ''' <summary>
    ''' Checks every detail row that is not marked deleted and stops at the first failing row, after
    ''' showing its message. Any exception shows its message and returns False. With ValidateForComple
    ''' set, a row whose status is still "0" or empty (not yet authorised or rejected) blocks completion.
    ''' </summary>
    Private Function ValidateDealerReturnDetailInput(ByVal dt As DataTable, Optional ByVal ValidateForComple As Boolean = False) As Boolean
        Try
            Dim dtRequiredFrom As Date = Nothing
            Dim dteRequiredDate As Date = Nothing

            dteRequiredDate = New DateTime(1800, 1, 1)
            dtRequiredFrom = New DateTime(1800, 1, 1)

            ' Rows are checked in table order, so the message the user sees belongs to the first
            ' failing row; the later rows are not examined.
            For Each dr As DataRow In dt.Rows
                ' Deleted rows are skipped because reading their fields throws a
                ' DeletedRowInaccessibleException.
                If dr.RowState <> DataRowState.Deleted Then

                    If ValidateForComple Then
                        ' The completion check runs before the field checks, so an unauthorised
                        ' row is reported first even when it also lacks a quantity.
                        If IsDBNull(dr("DealerReturnDetailStatusID")) OrElse dr("DealerReturnDetailStatusID").ToString = "0" Then
                            MsgBox("Please authorise or reject item(s) before completing the GRA.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If


                    ' The RA number is required only for rows that are not rejected and are
                    ' trackable. For example, a row with an empty RANumber, a null status and an
                    ' empty TrackableDetail is stamped "non trackable item" and passes. A row with
                    ' an empty RANumber and any other TrackableDetail text stops with the RA
                    ' message.
                    If dr("RANumber").ToString = "" Then
                        If IsDBNull(dr("DealerReturnDetailStatusID")) OrElse dr("DealerReturnDetailStatusID") <> mCommon.DealerReturnDetailStatus.Rejected Then
                            If dr("TrackableDetail").ToString = "" Then
                                ' This writes into the caller's DataTable, so the marker stays on
                                ' the row after validation and is saved with it.
                                dr("TrackableDetail") = "non trackable item"
                            End If

                            ' Because of Option Compare Text, "Non Trackable Item" in any letter
                            ' case also counts as non-trackable here.
                            If Not dr("TrackableDetail") = "non trackable item" Then
                                MsgBox("Please Insert RA Number.", MsgBoxStyle.Information, "calritro connect")
                                Return False
                            End If
                        End If
                    End If

                    If dr("Quantity").ToString = "" Then
                        MsgBox("Please insert quantity.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If

                    ' Only the text "0" is rejected. An empty or DBNull reason becomes "" through
                    ' ToString and passes this check.
                    If dr("ReturnReasonID").ToString = "0" Then
                        MsgBox("Please select return reason.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            Next dr
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Status defaults to -99, which stands for "not given" and saves the header as
    ''' DealerReturnStatus.OpenReturn; btnStatusFinalise_Click passes ComfirmReturn instead. It
    ''' returns True only after the service call and reload finish. An exception shows its message
    ''' and falls through to the Function's default value, False.
    ''' </summary>
    Private Function SaveReturn(Optional ByVal Status As Integer = -99) As Boolean
        Try
            If Not ValidateInput() Then
                Return False
            End If

            Dim drDealerReturn As DataRow

            ' A zero DealerReturnID means a new return, so a fresh row is built and added later.
            ' Otherwise the first header row already in mDealerReturn is edited in place.
            If DealerReturnID = 0 Then
                drDealerReturn = mDealerReturn.Tables("tblDealerReturn").NewRow
            Else
                drDealerReturn = mDealerReturn.Tables("tblDealerReturn").Rows(0)

            End If

            drDealerReturn("DealerReturnID") = DealerReturnID
            drDealerReturn("Reference") = lblGRAnumber.Text.Trim
            drDealerReturn("AuthorizationIssuedDate") = dtpAuthorizationIssued.Value
            drDealerReturn("DealerID") = iCustomerID
            drDealerReturn("RequestSubmittedDate") = dtpRequestSubmitted.Value
            drDealerReturn("DispatchMethodID") = IIf(IsNothing(cmbDespatchMethod.SelectedValue), DBNull.Value, cmbDespatchMethod.SelectedValue)

            ' CourierID is written only for dispatch method 1. For other methods an existing
            ' header keeps its previous CourierID, while CourierName is always taken from
            ' txtCourier.
            If cmbDespatchMethod.SelectedValue = 1 Then
                drDealerReturn("CourierID") = IIf(IsNothing(cmbCourier.SelectedValue), DBNull.Value, cmbCourier.SelectedValue)
            End If

            drDealerReturn("CourierName") = txtCourier.Text
            drDealerReturn("DealerReturnStatusID") = IIf(Status = -99, DealerReturnStatus.OpenReturn, Status)

            ' Both timestamps and the created, updated and completed employee columns are
            ' overwritten with the current time and user on every save, existing headers included.
            drDealerReturn("CreatedDate") = Date.Now()
            drDealerReturn("UpdatedDate") = Date.Now()
            drDealerReturn("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drDealerReturn("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drDealerReturn("RequestSubmittedBy") = txtRequestSubmittedBy.Text
            drDealerReturn("Notes") = sNote
            drDealerReturn("CompletedEmployeeID") = cSession.LogedInEmployeeID

            ' The new row is added only after all fields are set, so the table never holds a
            ' partly filled header.
            If DealerReturnID = 0 Then
                mDealerReturn.Tables("tblDealerReturn").Rows.Add(drDealerReturn)
            End If

            ' CurrentRows leaves out deleted rows, so only live detail rows have a status of 0
            ' turned into DBNull before sending.
            For Each drDRD As DataRow In mDealerReturn.Tables("tblDealerReturnDetail").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                If Not IsDBNull(drDRD("DealerReturnDetailStatusID")) Then
                    If drDRD("DealerReturnDetailStatusID") = 0 Then
                        drDRD("DealerReturnDetailStatusID") = DBNull.Value
                    End If
                End If
            Next drDRD

            'Compress and save...
            Dim iUpdated As Integer = 0

            ' The whole mDealerReturn DataSet, headers and details together, is compressed and
            ' sent in one service call along with the dealer code.
            Dim compressDRCMB() As Byte = Common.oWS.SaveDealerReturnByteWithTransaction(CompressDataset(mDealerReturn), cSession.DealerCode)
            Dim decompressedDRCMB As DataSet = Nothing

            If Not compressDRCMB Is Nothing Then
                decompressedDRCMB = DecompressDataSet(compressDRCMB, iUpdated)
            End If

            ' dsDealerReturnSaved is replaced even when the service returned nothing, in which
            ' case it becomes Nothing.
            dsDealerReturnSaved = decompressedDRCMB

            ' If a reply arrives with a header, the returned DealerReturnID becomes
            ' DealerReturnRef before OpenReturn(True). If no reply arrives, OpenReturn(False)
            ' runs. If the reply holds zero header rows, neither call is made.
            If Not decompressedDRCMB Is Nothing Then
                If decompressedDRCMB.Tables("tblDealerReturn").Rows.Count > 0 Then

                    DealerReturnRef = decompressedDRCMB.Tables("tblDealerReturn").Rows(0)("DealerReturnID")

                    OpenReturn(True)
                End If
            Else
                OpenReturn(False)
            End If

            MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
            Return True
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Unlike SaveReturn, this builds new header and detail tables from cloned schemas and always
    ''' sends status 1. It has no Try block, so exceptions reach the caller.
    ''' </summary>
    Private Function save() As Boolean

        If Not ValidateInput() Then
            Return False
        End If


        Dim DealerReturnList As DataTable
        Dim DealerReturnDetailList As DataTable

        ' The detail rows to validate and copy come from the first table of dsDealertReturn, not
        ' from mDealerReturn.
        DealerReturnList = dsDealertReturn.Tables(0)
        Dim iUpdated As Integer = 0
        Dim dRe As DataSet = dsDealerReturnList
        ' Clone copies only the columns of dsDealerReturnList's first table, so dtDealerReturn
        ' starts empty and holds just the one header row built below.
        Dim dtDealerReturn As DataTable = dRe.Tables(0).Clone
        Dim drDealerReturn As DataRow = dtDealerReturn.NewRow()


        drDealerReturn("DealerReturnID") = DealerReturnID
        drDealerReturn("Reference") = lblGRAnumber.Text.Trim
        drDealerReturn("AuthorizationIssuedDate") = dtpAuthorizationIssued.Value
        drDealerReturn("DealerID") = iCustomerID
        drDealerReturn("RequestSubmittedDate") = dtpRequestSubmitted.Value
        drDealerReturn("DispatchMethodID") = IIf(IsNothing(cmbDespatchMethod.SelectedValue), DBNull.Value, cmbDespatchMethod.SelectedValue)

        If cmbDespatchMethod.SelectedValue = 1 Then
            drDealerReturn("CourierID") = IIf(IsNothing(cmbCourier.SelectedValue), DBNull.Value, cmbCourier.SelectedValue)
        End If

        drDealerReturn("CourierName") = txtCourier.Text
        drDealerReturn("DealerReturnStatusID") = 1  ''after save staus value is changing to open
        drDealerReturn("CreatedDate") = Date.Now()
        drDealerReturn("UpdatedDate") = Date.Now()
        drDealerReturn("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drDealerReturn("UpdatedEmployeeID") = cSession.LogedInEmployeeID
        drDealerReturn("RequestSubmittedBy") = txtRequestSubmittedBy.Text

        drDealerReturn("Notes") = sNote

        dtDealerReturn.Rows.Add(drDealerReturn)

        Dim drNew As DataRow
        Dim dtDealerReturnDetail As DataTable = dsDealerReturnDelailList.Tables("tblDealerReturnDetail").Clone

        ' Detail validation runs after the header row is built but before any detail is copied, so
        ' a failing row leaves mdsDealertReturn unchanged.
        If Not ValidateDealerReturnDetailInput(DealerReturnList) Then
            Return False
        End If

        'save dealer return detail
        For Each dr As DataRow In DealerReturnList.Rows
            If dr.RowState <> DataRowState.Deleted Then
                ' Each live row is copied field by field into the cloned detail schema. Every
                ' detail row is tied to the form's DealerReturnID and gets the current time and
                ' user.
                drNew = dtDealerReturnDetail.NewRow
                drNew("DealerReturnDetailStatusID") = dr("DealerReturnDetailStatusID")
                drNew("NetworkDisconnectionCode") = dr("NetworkDisconnectionCode")
                drNew("RANumber") = dr("RANumber")
                drNew("SoldDate") = dr("SoldDate")
                drNew("DisconnectedDate") = dr("DisconnectedDate")
                drNew("ReturnTypeID") = dr("ReturnTypeID")
                drNew("ReturnWindow") = dr("ReturnWindow")
                drNew("DealerProductCode") = dr("DealerProductCode")
                drNew("ProductID") = dr("ProductID")
                drNew("Quantity") = dr("Quantity")
                drNew("ReturnReasonID") = dr("ReturnReasonID")
                drNew("ReturnComment") = dr("ReturnComment")
                drNew("TrackableItemID") = dr("TrackableItemID")
                drNew("ConnectionReference") = dr("ConnectionReference")
                drNew("InvoiceReference") = dr("InvoiceReference")
                drNew("SaleOrderReference") = dr("SaleOrderReference")
                drNew("DealerReturnID") = DealerReturnID
                drNew("CreatedDate") = Date.Now()
                drNew("UpdatedDate") = Date.Now()
                drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drNew("DealerReturnDetailID") = dr("DealerReturnDetailID")
                drNew("SaleOrderReference") = dr("SaleOrderReference")
                drNew("SupplierID") = dr("SupplierID")
                drNew("SaleOrderDetailID") = dr("SaleOrderDetailID")
                dtDealerReturnDetail.Rows.Add(drNew)
            End If
        Next

        ' Both branches finish with a DataSet that holds this header table plus the merged
        ' details. The Else branch first replaces an existing mdsDealertReturn that already has
        ' tables.
        If mdsDealertReturn.Tables.Count <= 0 Then
            mdsDealertReturn.Tables.Add(dtDealerReturn)
            mdsDealertReturn.Merge(dtDealerReturnDetail)
        Else
            mdsDealertReturn = New DataSet
            mdsDealertReturn.Tables.Add(dtDealerReturn)
            mdsDealertReturn.Merge(dtDealerReturnDetail)
        End If

        'Compress and save...
        Dim iSaved As Integer = 0
        Dim compressDRCMB() As Byte = Common.oWS.SaveDealerReturnByteWithTransaction(CompressDataset(mdsDealertReturn), cSession.DealerCode)
        Dim decompressedDRCMB As DataSet = Nothing

        ' The decompressed reply is not read afterwards; this method only reports success and
        ' disables btnSave.
        If Not compressDRCMB Is Nothing Then
            decompressedDRCMB = DecompressDataSet(compressDRCMB, iSaved)
        End If

        btnSave.Enabled = False
        MsgBox("Saved sucessfully.", MsgBoxStyle.Information, "calritro connect")

        Return True
    End Function

#End Region

#Region "Events"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The search dialog gets this form as CalritroOwner. After it closes, iCustomerID is read to
    ''' decide whether scanning and quantity controls are enabled.
    ''' </summary>
    Private Sub btnDealersearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealersearch.Click
        Try

            Dim objConsignee As New frmDealerSearch
            objConsignee.CalritroOwner = Me
            objConsignee.StartPosition = FormStartPosition.CenterParent
            objConsignee.ShowDialog()
            ' The dialog is disposed right after ShowDialog returns, since a modal form is not
            ' disposed automatically when it closes.
            objConsignee.Dispose()

            'Showing scan field

            If iCustomerID > 0 Then

                txtScanItem.Enabled = True
                btnIncreaseQty.Enabled = True
                btnDecreaseQty.Enabled = True
                btnReturnDetail.Enabled = True

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnDealerDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Without a selected customer row, the user is asked to pick a dealer instead of opening
        ' an empty frmDealer.
        If Not drSaleCustomer Is Nothing Then
            Dim blnSearchResult As Boolean = True
            Dim objDealer As New frmDealer(drSaleCustomer("CustomerID"), blnSearchResult)
            ' blnSearchResult starts True and is checked after the frmDealer constructor receives
            ' it. The dialog is shown only while it is still True, but it is disposed either way.
            If blnSearchResult Then
                objDealer.DealerID = drSaleCustomer("CustomerID")
                objDealer.CalritroOwner = Me
                objDealer.StartPosition = FormStartPosition.CenterParent
                objDealer.ShowDialog()
            End If
            objDealer.Dispose()
        Else
            MsgBox("Select a dealer, then proceed..", MsgBoxStyle.Exclamation, "calritro connect")
        End If

    End Sub

    Private Sub cmbDespatchMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDespatchMethod.SelectedIndexChanged

        ' Method 2 swaps the courier combo for free text. SaveReturn reads CourierID only for
        ' method 1 and always saves txtCourier as CourierName.
        If cmbDespatchMethod.SelectedValue = 2 Then
            txtCourier.Visible = True
            cmbCourier.Visible = False
        Else
            txtCourier.Visible = False
            cmbCourier.Visible = True
        End If

        ' The flag is set on every selection change, including changes made while the form is
        ' loading.
        pDISPATMATCHMETHOD = True

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        ' NewOpenEnable(False) also unchecks chkGRAIssued; btnNew is then enabled again so the
        ' user can start over after opening.
        NewOpenEnable(False)
        OpenMode = True
        btnNew.Enabled = True
        Dim objQuickOrdersearch As New frmDealerReturnSearch
        objQuickOrdersearch.CalritroOwner = Me
        objQuickOrdersearch.ShowDialog()
        objQuickOrdersearch.Dispose()
        ' OpenReturn and SetSelectedQty run after the search dialog closes, whether or not a
        ' return was picked there.
        OpenReturn(False)
        SetSelectedQty()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Items can be searched only once a dealer is chosen, because the item search depends on
        ' iCustomerID.
        If iCustomerID = 0 Then
            MsgBox("Please select a dealer to proceed.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If

        Dim objItemsearch As New frmDealerReturnItemSearch
        objItemsearch.CalritroOwner = Me
        objItemsearch.StartPosition = FormStartPosition.CenterParent
        objItemsearch.ShowDialog()
        objItemsearch.Dispose()
        ' Editable-cell colours on dgvAuthorize are applied again after the dialog, since it may
        ' have changed the grid's rows.
        mCommon.GridStylingSetEditableColorDealerReturn(dgvAuthorize)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Initialize()

        NewOpenEnable(True)
        btnNew.Enabled = True
        btnOpen.Enabled = True
        lblGRAnumber.Text = ""
        btnSaveNew.Enabled = False
        btnNote.Enabled = False
        btnDealersearch.Enabled = False
        DealerReturnRef = 0
        ' Clearing DealerReturnRef and mDealerReturn makes the next save start a new header and
        ' disables printing.
        mDealerReturn = New DataSet
        dsGridData = Nothing
        ' The search is called with -1, zeros, empty strings and 1/1/1800 dates. The date string
        ' reads the same in either day/month order. Clone then keeps only the returned schema, so
        ' dsGridData ends up as an empty DataSet with the server's columns.
        dsGridData = Common.oWS.ListDealerReturnItemSearch(-1, 0, txtScanItem.Text, 0, "", "", CDate("1/1/1800"), CDate("1/1/1800"), "", cSession.DealerCode)
        dsGridData = dsGridData.Clone

        txtScanItem.Enabled = False

        btnIncreaseQty.Enabled = False
        btnDecreaseQty.Enabled = False
        btnReturnDetail.Enabled = False

        SetActionButtons()
        SetSelectedQty()
    End Sub

    Private Sub btnStatusFinalise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        If Not ValidateInput() Then
            Exit Sub
        End If

        ' The completion check for undecided rows applies only when STATUS is not -99. The header
        ' status sent is ComfirmReturn, and the buttons switch only when the save reports success.
        If Not ValidateDealerReturnDetailInput(mDealerReturn.Tables("tblDealerReturnDetail"), IIf(STATUS = -99, False, True)) Then
            Exit Sub
        Else
            If SaveReturn(mCommon.DealerReturnStatus.ComfirmReturn) Then
                setControls(Level.ComformReturn)
            End If
        End If
    End Sub

    Private Sub NewOpenEnable(ByVal status As Boolean)
        btnOpen.Enabled = status
        btnNew.Enabled = status
        ' chkGRAIssued is unchecked whichever value is passed, so both enabling and disabling
        ' clear it.
        chkGRAIssued.Checked = False

    End Sub

    Private Sub btnCancelGRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelGRA.Click
        Try
            CancelReturn(mCommon.DealerReturnStatus.CloseReturn)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' Grid columns and fields are reset before a new, empty return is fetched with
            ' DealerReturnSelect(dealer, -1, 0) into mDealerReturn.
            CreateGridColumnStyle(False)
            Initialize()
            NewOpenEnable(True)
            btnNew.Enabled = True
            btnOpen.Enabled = True
            lblGRAnumber.Text = ""
            mdsDealertReturn = New DataSet
            btnSaveNew.Enabled = True
            btnNote.Enabled = True
            btnComplete.Enabled = mbAllowToComplete
            btnDealersearch.Enabled = True
            SetActionButtons()
            DealerReturnRef = 0
            mDealerReturn = Common.oWS.DealerReturnSelect(cSession.DealerCode, -1, 0)

            setControls(Level.NewReturn)
            BindSearchResult()

            ' Credentials must be set on the service before EmployeeList is called. On an
            ' authentication fault the form stays initialised but has no submitter name. Other
            ' SOAP faults also exit, after showing their message.
            Dim oARs As New ws.cCalritroAuthentication

            Dim dsIEMPLOYEE As DataSet


            Try

                oARs.UserName = cSession.UserName
                oARs.Password = cSession.Password

                Common.oWS.cCalritroAuthenticationValue = oARs
                dsIEMPLOYEE = Common.oWS.EmployeeList(cSession.DealerCode)

            Catch sES As Web.Services.Protocols.SoapException
                If sES.Message.Contains("Authentication failed") Then

                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf sES.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(sES.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub

            Catch ex As Exception
                ' Other exceptions are rethrown to the outer Catch, which shows the message; the
                ' form keeps the state set up above.
                Throw ex

            End Try
            ' The same filter runs twice to get the first and last names. If no employee matches
            ' the logged-in ID, indexing (0) throws and the outer Catch shows the error.
            txtRequestSubmittedBy.Text = dsIEMPLOYEE.Tables(0).Select("Employeeid=" & cSession.LogedInEmployeeID)(0)("FirstName") & " " & dsIEMPLOYEE.Tables(0).Select("Employeeid=" & cSession.LogedInEmployeeID)(0)("LastName")

            ' The dealer search opens at once as part of New, and afterwards scan controls are
            ' enabled only if a dealer was chosen.
            btnDealersearch_Click(Nothing, Nothing)

            'Showing scan field

            If iCustomerID > 0 Then


                txtScanItem.Enabled = True
                btnIncreaseQty.Enabled = True
                btnDecreaseQty.Enabled = True
                btnReturnDetail.Enabled = True

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Each level sets the same group of buttons and then calls SetActionButtons. A Level value
    ''' without a matching Case changes nothing.
    ''' </summary>
    Private Sub setControls(ByVal LevelReturn As Level)
        Try
            Select Case LevelReturn
                Case Level.NewReturn
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                    btnComplete.Enabled = mbAllowToComplete
                    btnSearch.Enabled = True
                    btnTrackableRange.Enabled = True

                    btnCancelGRA.Enabled = False

                    btnDealersearch.Enabled = True

                    SetActionButtons()

                ' This differs from NewReturn only in keeping the dealer search disabled, so a
                ' confirmed return cannot change dealer.
                Case Level.ComformReturn
                    btnOpen.Enabled = False

                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                    btnComplete.Enabled = mbAllowToComplete
                    btnSearch.Enabled = True
                    btnTrackableRange.Enabled = True

                    btnCancelGRA.Enabled = False


                    btnDealersearch.Enabled = False

                    SetActionButtons()

                Case Level.CloseReturn
                    btnOpen.Enabled = False

                    btnSaveNew.Enabled = False
                    btnNote.Enabled = True
                    btnComplete.Enabled = False
                    btnSearch.Enabled = False
                    btnTrackableRange.Enabled = False

                    btnDealersearch.Enabled = False

                    btnCancelGRA.Enabled = False
                    lblDealerReturnStatus.Text = mCommon.mstrCompleteText

                    SetActionButtons()


                ' Identical to CloseReturn except that btnCancelGRA stays enabled.
                Case Level.CancelReturn
                    btnOpen.Enabled = False

                    btnSaveNew.Enabled = False
                    btnNote.Enabled = True
                    btnComplete.Enabled = False
                    btnSearch.Enabled = False
                    btnTrackableRange.Enabled = False

                    btnDealersearch.Enabled = False

                    btnCancelGRA.Enabled = True
                    lblDealerReturnStatus.Text = mCommon.mstrCompleteText

                    SetActionButtons()

                Case Level.OpenReturn
                    btnOpen.Enabled = False


                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                    btnComplete.Enabled = mbAllowToComplete
                    btnSearch.Enabled = True
                    btnTrackableRange.Enabled = True

                    btnDealersearch.Enabled = False
                    ' Only status values 4 and 5 show the complete text; every other value shows
                    ' the incomplete text.
                    If miDealerReturnstatus = 4 Or miDealerReturnstatus = 5 Then
                        lblDealerReturnStatus.Text = mCommon.mstrCompleteText
                    Else
                        lblDealerReturnStatus.Text = mCommon.mstrIncompleteText
                    End If

                    btnCancelGRA.Enabled = False

                    SetActionButtons()

            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves both btnRemoveItem and Button1.
    ''' </summary>
    Private Sub btnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click, Button1.Click
        RemoveItem()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Printing needs a positive DealerReturnRef, which is set after a save returns a
            ' header. Cancel and New reset it to 0.
            If DealerReturnRef > 0 Then
                LoadReport()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnReturnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnDetail.Click

        Try
            ' The checks short-circuit, so a Nothing DataSet or a missing detail table reaches the
            ' message instead of throwing. Rows.Count also counts rows marked deleted.
            If (Not IsNothing(mDealerReturn)) AndAlso (Not IsNothing(mDealerReturn.Tables("tblDealerReturnDetail"))) AndAlso mDealerReturn.Tables("tblDealerReturnDetail").Rows.Count > 0 Then
                Dim dtDealerReturnDetail As DataTable = mDealerReturn.Tables("tblDealerReturnDetail")
                ' The dialog receives the live detail DataTable from mDealerReturn, not a clone.
                Dim objReturnDetail As New frmDealerReturnDetail(dtDealerReturnDetail)
                objReturnDetail.CalritroOwner = Me
                objReturnDetail.StartPosition = FormStartPosition.CenterParent
                objReturnDetail.ShowDialog()
                objReturnDetail.Dispose()

            Else
                MsgBox("Please select items.", MsgBoxStyle.Information, "calritro connect")
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
