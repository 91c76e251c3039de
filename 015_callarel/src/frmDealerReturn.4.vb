' Runs the dealer return form. On load it attaches session credentials, fetches the logged-in
' employee's name from the web service and prepares empty grid tables. Scanned trackable items are
' loaded into the authorisation grid. Save copies the grid rows into header and detail tables and
' sends the compressed dataset to SaveDealerReturnByteWithTransaction. setDealerReturnStatus
' reuses the dataset held in mdsDealertReturn, so a save must come first, and it resends only
' GetChanges() before locking the editing controls. FormClosing reads DealerReturnFinalized,
' btnSaveNew.Enabled and the grid row count to decide whether to offer a save, and Option Compare
' Text makes every string = and <> in this file case-insensitive.
Option Compare Text

Imports System.Web.Services.Protocols
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports callarel.mReturnTocutomer
Imports callarel.mReturnToSupplier
Imports Calritro.View.Common.ws


Partial Public Class frmDealerReturn
    Inherits frmBase


    ''' <summary>
    ''' Writes the form's header fields and the given status into every tblDealerReturn row of
    ''' mdsDealertReturn, sends the changed rows to the service and, on success, locks the form.
    ''' </summary>
    Private Sub setDealerReturnStatus(ByVal sStsatus As Integer)
        Dim sResult As String = ""
        Dim dr, drDealerReturn As DataRow
        Dim buffer() As Byte
        Dim ds As DataSet
        Dim iByteTotal As Integer
        ' Together with the next check, this stops the call when no save has filled
        ' mdsDealertReturn. A dataset with zero tables counts as unsaved.
        If mdsDealertReturn Is Nothing Then
            mCommon.MsgBox("Please do save before issue/cancel GRA", MsgBoxStyle.Information, "salestar connect")
            Exit Sub

        End If

        If mdsDealertReturn.Tables.Count <= 0 Then
            mCommon.MsgBox("Please do save before issue/cancel GRA", MsgBoxStyle.Information, "salestar connect")
            Exit Sub

        End If

        ' Every detail row must have DealerReturnDetailStatusID "1", compared as text, so a DBNull
        ' status becomes "" and fails. The first row that differs aborts before any header field
        ' is touched.
        For Each dr In mdsDealertReturn.Tables("tblDealerReturnDetail").Rows


            If dr("DealerReturnDetailStatusID").ToString() = "1" Then
            Else
                mCommon.MsgBox("One or More Dealer Return Status (Authorise) has been set to status other than 'Authorise' Can not Issue/Cancel GRA in this stage", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
        Next dr
        If mdsDealertReturn IsNot Nothing Then

            For Each drDealerReturn In mdsDealertReturn.Tables("tblDealerReturn").Rows
                drDealerReturn("Reference") = lblGRAnumber.Text.Trim
                drDealerReturn("AuthorizationIssuedDate") = dtpAuthorizationIssued.Value

                ' A zero iCustomerID leaves the stored DealerID as it was instead of overwriting
                ' it.
                If iCustomerID <> 0 Then
                    drDealerReturn("DealerID") = iCustomerID
                End If
                drDealerReturn("RequestSubmittedDate") = dtpRequestSubmitted.Value
                drDealerReturn("DispatchMethodID") = cmbDespatchMethod.SelectedValue


                drDealerReturn("RequestSubmittedBy") = txtRequestSubmittedBy.Text
                drDealerReturn("Notes") = sNote
                ' CourierID is written only when txtCourier is blank, and a selected value of -1
                ' is stored as DBNull. CourierName is written from the text box in both cases, so
                ' a typed courier name keeps whatever CourierID the row already had.
                If txtCourier.Text.Trim <> "" Then
                Else

                    drDealerReturn("CourierID") = IIf(cmbCourier.SelectedValue = -1, System.DBNull.Value, cmbCourier.SelectedValue)
                End If

                drDealerReturn("CourierName") = txtCourier.Text

                ' UpdatedDate and UpdatedEmployeeID are stamped on each header row on every status
                ' change.
                drDealerReturn("DealerReturnStatusID") = sStsatus
                drDealerReturn("UpdatedDate") = Date.Now
                drDealerReturn("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Next drDealerReturn

            Try

                iByteTotal = 0
                ' GetChanges() holds only the rows modified since the last AcceptChanges, which
                ' here are the header rows just edited. The reply buffer, if any, is decompressed
                ' into ds, but this method does not read ds afterwards.
                buffer = oWS.SaveDealerReturnByteWithTransaction(mCommon.CompressDataset(mdsDealertReturn.GetChanges()), cSession.DealerCode)

                ds = Nothing
                If buffer IsNot Nothing Then
                    ds = mCommon.DecompressDataSet(buffer, iByteTotal)
                End If


                ' For example, sStsatus 4 sets the status label to mstrCompleteText and ticks
                ' chkGRAIssued, while sStsatus 3 only clears the tick and leaves the label as it
                ' was.
                Select Case sStsatus
                    Case 2, 4


                        lblDealerReturnStatus.Text = mstrCompleteText

                        chkGRAIssued.Checked = True

                    Case Else

                        chkGRAIssued.Checked = False

                End Select


                ' After any successful status save, scanning, searching, removing items and
                ' further saving are disabled, whatever the new status is.
                btnSearch.Enabled = False
                btnTrackableRange.Enabled = False
                btnRemoveItem.Enabled = False
                txtScanItem.ReadOnly = True


                btnCancelGRA.Enabled = False
                btnComplete.Enabled = False


                btnSave.Enabled = False
                ' The success message appears only when the grid has rows and Save New is disabled.
                ' A failure always produces a message and restores the header rows.
                If dgvAuthorize.RowCount > 0 And btnSaveNew.Enabled = False Then
                    mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "salestar connect")
                End If
                ' FormClosing reads this flag, and once it is true, closing the form no longer
                ' prompts to save.
                DealerReturnFinalized = True

                btnSaveNew.Enabled = False
                btnNote.Enabled = True
            Catch ex As Exception
                ' If the service call or decompression throws, the lock-down above is never
                ' reached. Only the header table's edits are rolled back, so the detail table and
                ' the on-screen fields stay as they are.
                mdsDealertReturn.Tables("tblDealerReturn").RejectChanges()
                mCommon.MsgBox("Save unsucessful", MsgBoxStyle.Critical, "salestar connect")

            End Try


        Else

            mCommon.MsgBox("No data found to proceed with this operation", MsgBoxStyle.Information, "salestar connect")

        End If




    End Sub
    ''' <summary>
    ''' Enables or disables the header inputs together with the dealer, item and trackable-range
    ''' search buttons, so callers toggle editability in one call.
    ''' </summary>
    Private Sub setHeaderFieldState(ByVal state As Boolean)
        dtpRequestSubmitted.Enabled = state
        cmbDespatchMethod.Enabled = state
        cmbCourier.Enabled = state
        txtCourier.Enabled = state
        dtpAuthorizationIssued.Enabled = state
        dtpRequestSubmitted.Enabled = state
        btnDealersearch.Enabled = state
        btnSearch.Enabled = state
        btnTrackableRange.Enabled = state

    End Sub


    ''' <summary>
    ''' Resets the form through Initialize, then shows a new reference from GetNextReference for the
    ''' current site, workstation and iObjectTypeID. btnComplete follows the permission that was
    ''' read at load into mbAllowToComplete.
    ''' </summary>
    Private Sub initiateNewDealerReturn()
        Me.Initialize()

        btnComplete.Enabled = mbAllowToComplete


        lblGRAnumber.Text = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, Me.iObjectTypeID).ToString()
        btnNew.Enabled = False
        lblDealerReturnStatus.Text = "Initial State"
    End Sub

    ''' <summary>
    ''' Returns True when any row of the first table has trackabledetail containing searchItem,
    ''' because the LIKE pattern wraps it in % on both sides; for example "ABC" matches "X-ABC-9". A
    ''' null dataset, no tables or no match gives False. So does any exception from Select, such as
    ''' a filter expression broken by a quote in searchItem.
    ''' </summary>
    Private Function CheckReplicateTrackableAvailability(ByVal ds As DataSet, ByVal searchItem As String) As Boolean

        Try


            If ds IsNot Nothing Then
                If ds.Tables.Count > 0 Then


                    Dim sSelect As String
                    Dim dr As DataRow()
                    sSelect = ""

                    dr = ds.Tables(0).Select("trackabledetail like  '%" & searchItem & "%' ")
                    If dr.Length > 0 Then
                        Return True
                    End If
                End If

            End If


            Return False

        Catch ex As Exception
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Returns False when the items may be added and True when they must be rejected. The first row
    ''' with a non-null CustomerID decides and later rows are not checked. For example, with
    ''' iCustomerID 7 and rows of DBNull, 7 and 9, the null row is skipped and 7 matches, giving
    ''' False. With no dealer set, or with no row carrying a CustomerID, the result is True.
    ''' </summary>
    Private Function ValidateDealer(ByVal ds As DataSet) As Boolean
        Dim dr As DataRow

        If iCustomerID <> 0 Then


            If ds IsNot Nothing Then
                If ds.Tables.Count > 0 Then
                    For Each dr In ds.Tables(0).Rows
                        If IsDBNull(dr("CustomerID")) = False Then
                            If dr("CustomerID") = iCustomerID Then
                                Return False
                            Else

                                mCommon.MsgBox("One or more items you have selected does not belong to the dealer that has been set already.", MsgBoxStyle.Information, "salestar connect")

                                Return True
                            End If
                        End If


                    Next dr
                End If
            End If
        Else
            mCommon.MsgBox("Please select the dealer before add items in.", MsgBoxStyle.Information, "salestar connect")

            Return True
        End If
        Return True
    End Function
    ''' <summary>
    ''' Finds the grid's current row through its CurrencyManager, takes its ProductID, then deletes
    ''' only the first row that Select returns for that ProductID.
    ''' </summary>
    Private Sub RemoveItem()
        Dim dv As DataView
        dv = dsDealertReturn.Tables(0).DefaultView

        Dim cm As CurrencyManager
        Try


            cm = CType(BindingContext.Item(dv), CurrencyManager)
            Dim productId As Integer


            productId = CInt(CType(cm.Current, DataRowView)("ProductID"))


            Dim dr As DataRow() = Nothing


            dr = dsDealertReturn.Tables(0).Select("ProductID=" & productId)


            If dr.Length > 0 Then
                dr(0).Delete()


                ' AcceptChanges removes the deleted row from the table outright, so it is not kept
                ' as a pending deletion for any later GetChanges.
                dsDealertReturn.AcceptChanges()


            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try


    End Sub
    ''' <summary>
    ''' Sets the action toolbar and the approved and rejected check boxes from DealerReturnStatusID
    ''' of the first tblDealerReturn row in mDealerReturn, a different dataset from
    ''' mdsDealertReturn. A missing dataset, table or row hides all three controls.
    ''' </summary>
    Private Sub SetActionButtons()
        Dim iStatus As Integer
        Dim dr As DataRow
        Try
            If mDealerReturn IsNot Nothing AndAlso mDealerReturn.Tables("tblDealerReturn") IsNot Nothing AndAlso mDealerReturn.Tables("tblDealerReturn").Rows.Count > 0 Then
                dr = mDealerReturn.Tables("tblDealerReturn").Rows(0)
                ' CInt throws on a DBNull status. The Catch then shows the message and leaves the
                ' controls as they were.
                iStatus = CInt(dr("DealerReturnStatusID"))

                Select Case iStatus

                    Case 1
                        ToolStripContainer1.Visible = False
                        chkRejected.Visible = False
                        chkApproved.Visible = True

                        chkApproved.Checked = False
                    Case 2
                        ToolStripContainer1.Visible = True
                        tssbAction.Visible = True

                        tssbAction.Text = tsmiAuthorized.Text
                        tssbAction.Tag = tsmiAuthorized.Name
                        tssbAction.Image = tsmiAuthorized.Image


                        ' Permission 1114 decides only whether the toolbar can be used. It stays
                        ' visible either way, and status 5 applies the same check.
                        If mCommon.EmployeeAccessPermited(1114, False) = True Then

                            ToolStripContainer1.Enabled = True
                        Else
                            ToolStripContainer1.Enabled = False
                        End If
                        chkRejected.Visible = False
                        chkApproved.Visible = True

                        chkApproved.Checked = False
                    Case 3
                        ToolStripContainer1.Visible = False
                        chkRejected.Visible = False
                        chkApproved.Visible = False
                    ' Status 4 shows the action on a disabled toolbar with the approved box
                    ' ticked, regardless of permissions.
                    Case 4

                        ToolStripContainer1.Visible = True
                        tssbAction.Visible = True
                        tssbAction.Text = tsmiAuthorized.Text
                        tssbAction.Tag = tsmiAuthorized.Name
                        tssbAction.Image = tsmiAuthorized.Image
                        ToolStripContainer1.Enabled = False

                        chkRejected.Visible = False
                        chkApproved.Visible = True
                        chkApproved.Checked = True
                    ' Status 5 shows the rejected box, ticked, in place of the approved one.
                    Case 5
                        ToolStripContainer1.Visible = True
                        tssbAction.Visible = True
                        tssbAction.Text = tsmiAuthorized.Text
                        tssbAction.Tag = tsmiAuthorized.Name
                        tssbAction.Image = tsmiAuthorized.Image
                        If mCommon.EmployeeAccessPermited(1114, False) = True Then

                            ToolStripContainer1.Enabled = True
                        Else
                            ToolStripContainer1.Enabled = False
                        End If
                        chkRejected.Visible = True
                        chkApproved.Visible = False

                        chkRejected.Checked = True
                    Case Else
                        ToolStripContainer1.Visible = False
                        chkRejected.Visible = False
                        chkApproved.Visible = False
                End Select

            Else
                ToolStripContainer1.Visible = False
                chkRejected.Visible = False
                chkApproved.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' On disposal, clears DealerReturnRef, closes frmDealerReturnSearch and releases
    ''' SalestarOwner.
    ''' </summary>
    Private Sub frmDealerReturn_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed


        DealerReturnRef = 0
        frmDealerReturnSearch.Close()
        Me.SalestarOwner = Nothing
    End Sub

    ''' <summary>
    ''' Prompts only when the grid has rows, the return is not finalized and btnSaveNew is enabled.
    ''' When any of these fails, or when bIsSaved is already true, it disposes objects and closes
    ''' the search form without asking.
    ''' </summary>
    Private Sub frmDealerReturn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If dgvAuthorize.RowCount > 0 And DealerReturnFinalized = False And btnSaveNew.Enabled = True Then


            If bIsSaved Then
                disposeobjects()
                frmDealerReturnSearch.Close()
            Else
                Dim shtSelection As Integer

                ' The two button flags combine to 3, the same value as YesNoCancel, which matches
                ' the Yes, Cancel and No tests below. Any other answer falls through all three
                ' branches, so the form closes without disposeobjects.
                shtSelection = mCommon.MsgBox("Do you want to  save changes?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, "salestar connect")


                If shtSelection = MsgBoxResult.Yes Then


                    Dim bSave As Boolean

                    bSave = SaveReturn(-99)

                    ' Only a successful SaveReturn disposes objects and closes the search form. On
                    ' False, e.Cancel is not set, so the form still closes.
                    If bSave = True Then
                        disposeobjects()
                        frmDealerReturnSearch.Close()
                    End If


                ElseIf shtSelection = MsgBoxResult.Cancel Then

                    e.Cancel = True
                ElseIf shtSelection = MsgBoxResult.No Then
                    disposeobjects()
                    frmDealerReturnSearch.Close()
                End If
            End If
        Else
            disposeobjects()
            frmDealerReturnSearch.Close()
        End If


    End Sub

    ''' <summary>
    ''' Reads the completion permission and sets grid columns before BindData. Buttons start
    ''' disabled, and the service credentials are attached before the first service call. A failure
    ''' in EmployeeList exits before the rest of the setup runs.
    ''' </summary>
    Private Sub frmDealerReturn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mCommon.TranslateText(GetResourceString("frmDealerReturn_Text"), "")


        mbAllowToComplete = mCommon.EmployeeAccessPermited(1115, False)
        CreateGridColumnStyle(False)

        BindData()

        ' A new return (DealerReturnID 0) starts with both combos at -1, the value that
        ' setDealerReturnStatus stores as a null CourierID.
        If Me.DealerReturnID = 0 Then

            cmbCourier.SelectedValue = -1
            cmbDespatchMethod.SelectedValue = -1
        End If
        btnComplete.Enabled = False

        btnCancelGRA.Enabled = False


        btnSaveNew.Enabled = False
        btnNote.Enabled = False
        btnDealersearch.Enabled = False
        btnPrint.Enabled = False

        Dim ds As DataSet
        Dim auth As New ws.cSalestarAuthentication
        Try

            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            oWS.cSalestarAuthenticationValue = auth
            ds = oWS.EmployeeList(cSession.DealerCode)


        Catch wsEx As SoapException

            If wsEx.Message.Contains("Authentication failed") Then

                MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            ElseIf wsEx.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Else
                MessageBox.Show(wsEx.Message, "salestar connect", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If
            ' A SOAP failure with any other message shows that message before exiting.
            Exit Sub
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

            Exit Sub
        End Try
        ' Joins FirstName and LastName with a space. Both lookups index (0), so EmployeeList must
        ' contain a row whose Employeeid equals LogedInEmployeeID, or this line throws from Load.
        Me.txtRequestSubmittedBy.Text = ds.Tables(0).Select("Employeeid=" & cSession.LogedInEmployeeID)(0).Item("FirstName") & " " & ds.Tables(0).Select("Employeeid=" & cSession.LogedInEmployeeID)(0).Item("LastName")

        SetActionButtons()
        ' SetActionButtons runs before OpenReturn, so it reflects whatever mDealerReturn holds at
        ' that point.
        If Me.OpenDealerReturn = True Then
            OpenReturn(False)

        End If
        ' The search result is kept only for its schema: Clone copies the table structure without
        ' rows, leaving dsGridData with empty tables that have the item-search columns.
        dsGridData = oWS.ListDealerReturnItemSearch(-1, 0, txtScanItem.Text, 0, "", "", CDate("1/1/1800"), CDate("1/1/1800"), "", cSession.DealerCode)
        dsGridData = dsGridData.Clone






    End Sub
    ''' <summary>
    ''' Acts only on Enter with non-blank text and a dealer selected (iCustomerID &gt; 0), and
    ''' otherwise returns silently. The trimmed text goes to LoadData. On success the box is cleared
    ''' for the next scan, and on failure the text stays and a message is shown.
    ''' </summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Dim bLoadSucess As Boolean
        If e.KeyCode = Keys.Enter Then
            If txtScanItem.Text.Trim = "" Then
                Exit Sub
            End If

            If iCustomerID <= 0 Then
                Exit Sub

            End If
            IsTrackableItem = True

            CreateGridColumnStyle(False)
            OrginFrom = "Parent"
            bLoadSucess = LoadData(txtScanItem.Text.Trim(), "", 0, Dealer, True)

            If bLoadSucess = True Then
                txtScanItem.Text = ""

            Else
                mCommon.MsgBox("Trackable Item not found.", MsgBoxStyle.Information, "salestar connect")


            End If

        End If

    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, each with its own message: grid rows,
    ''' dealer, a non-zero pDISPATMATCHMETHOD, courier text, then submitted-by text.
    ''' </summary>
    Private Function ValidateInput() As Boolean

        If dgvAuthorize.RowCount <= 0 Then

            mCommon.MsgBox("Please select the dealer return details then proceed..", MsgBoxStyle.Exclamation, "salestar connect")
            Return False
        End If
        If iCustomerID = 0 Then
            mCommon.MsgBox("Please select the dealer then proceed..", MsgBoxStyle.Exclamation, "salestar connect")
            Return False
        End If
        If pDISPATMATCHMETHOD = 0 Then
            mCommon.MsgBox("Please select the despatch method then proceed..", MsgBoxStyle.Exclamation, "salestar connect")
            Return False
        End If
        ' Despatch method 1 passes with no courier check, and method 2 requires typed courier
        ' text. Any other value skips both.
        If cmbDespatchMethod.SelectedValue = 1 Then
        ElseIf cmbDespatchMethod.SelectedValue = 2 Then
            If txtCourier.Text = "" Then
                mCommon.MsgBox("Please select the courier then proceed..", MsgBoxStyle.Exclamation, "salestar connect")
                Return False
            End If
        End If

        If txtRequestSubmittedBy.Text = "" Then
            mCommon.MsgBox("Please enter request submitted by field to proceed.", MsgBoxStyle.Information, "salestar connect")
            Return False

        End If

        Return True
    End Function
    ''' <summary>
    ''' Handles both btnSave and Button2. For a new return (OpenMode False) it builds one header row
    ''' and one detail row per grid row, validating each field. Otherwise it reuses dsDealertReturn.
    ''' The whole dataset, not just its changes, is then sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click, Button2.Click
        If ValidateInput() = False Then

            Exit Sub
        End If
        Dim dt, dtSelect As DataTable
        Dim dtDealerReturnDetail As DataTable
        Dim buffer() As Byte
        Dim sData As DataSet

        dt = dsDealertReturn.Tables(0)
        Dim iCount As Integer
        iCount = 0

        sData = Me.dsDealerReturnList

        If Me.OpenMode = False Then

            ' Clone gives an empty table with the schema of dsDealerReturnList's first table, so
            ' the new header row gets the same columns.
            dtSelect = sData.Tables(0).Clone

            Dim dr As DataRow = dtSelect.NewRow
            dr("Reference") = lblGRAnumber.Text.Trim
            dr("AuthorizationIssuedDate") = dtpAuthorizationIssued.Value

            dr("DealerID") = iCustomerID
            dr("RequestSubmittedDate") = dtpRequestSubmitted.Value
            dr("DispatchMethodID") = cmbDespatchMethod.SelectedValue
            ' CourierID is set only for despatch method 1 and is otherwise left unset in the new
            ' row.
            If cmbDespatchMethod.SelectedValue = 1 Then
                dr("CourierID") = cmbCourier.SelectedValue
            End If

            dr("CourierName") = txtCourier.Text

            ' A new header always starts at status 1, whatever is shown on screen.
            dr("DealerReturnStatusID") = 1
            dr("CreatedDate") = Date.Now
            dr("UpdatedDate") = Date.Now
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            dr("RequestSubmittedBy") = Me.txtRequestSubmittedBy.Text
            dr("Notes") = sNote

            dtSelect.Rows.Add(dr)

            Dim drDetailreturn As DataRow

            Dim drDealerReturn As DataRow


            dtDealerReturnDetail = dsDealerReturnDelailList.Tables("tblDealerReturnDetail").Clone()
            ' Any failing field exits the whole save with a message before anything is sent, and
            ' the detail rows copied so far are discarded with the local table.
            For Each drDealerReturn In dt.Rows
                drDetailreturn = dtDealerReturnDetail.NewRow

                ' These checks compare ToString results, so a DBNull status becomes "" and passes
                ' this "0" test. A DBNull ReturnReasonID likewise passes its "0" test further
                ' down.
                If drDealerReturn("DealerReturnDetailStatusID").ToString = "0" Then

                    mCommon.MsgBox("Please Insert Dealer Return Status (Authorise). ", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    drDetailreturn("DealerReturnDetailStatusID") = drDealerReturn("DealerReturnDetailStatusID")

                End If
                If CStr(drDealerReturn("NetworkDisconnectionCode").ToString) = "" Then
                    mCommon.MsgBox("Please Insert Network Disconnection Code.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    drDetailreturn("NetworkDisconnectionCode") = drDealerReturn("NetworkDisconnectionCode")

                End If
                If drDealerReturn("RANumber").ToString = "" Then
                    ' A blank RANumber is allowed only when the detail status is 2, with DBNull
                    ' counting as 0, and the column is then stored as DBNull. For example, status
                    ' 2 with a blank RA saves DBNull, while status 1 with a blank RA shows a
                    ' message and exits.
                    If IIf(IsDBNull(drDealerReturn("DealerReturnDetailStatusID")), 0, drDealerReturn("DealerReturnDetailStatusID")) <> 2 Then
                        mCommon.MsgBox("Please Insert RA Number.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    drDetailreturn("RANumber") = System.DBNull.Value
                Else
                    drDetailreturn("RANumber") = drDealerReturn("RANumber")

                End If


                drDetailreturn("SoldDate") = drDealerReturn("SoldDate")

                If CStr(drDealerReturn("DisconnectedDate").ToString) = "" Then
                    mCommon.MsgBox("Please Insert Disconnection Date.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    drDetailreturn("DisconnectedDate") = drDealerReturn("DisconnectedDate")
                End If

                drDetailreturn("ReturnTypeID") = drDealerReturn("ReturnTypeID")
                drDetailreturn("ReturnWindow") = drDealerReturn("ReturnWindow")
                If CStr(drDealerReturn("DealerProductCode").ToString) = "" Then
                    mCommon.MsgBox("Please Insert Dealer Product Code.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    drDetailreturn("DealerProductCode") = drDealerReturn("DealerProductCode")
                End If

                drDetailreturn("ProductID") = drDealerReturn("ProductID")
                If CStr(drDealerReturn("Quantity").ToString) = "" Then
                    mCommon.MsgBox("Please Insert Quantity.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    drDetailreturn("Quantity") = drDealerReturn("Quantity")
                End If
                If CStr(drDealerReturn("ReturnReasonID").ToString) = "0" Then
                    mCommon.MsgBox("Please Insert Return reason.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                Else

                    drDetailreturn("ReturnReasonID") = drDealerReturn("ReturnReasonID")
                End If
                drDetailreturn("ReturnComment") = drDealerReturn("ReturnComment")
                drDetailreturn("TrackableItemID") = drDealerReturn("TrackableItemID")
                drDetailreturn("ConnectionReference") = drDealerReturn("ConnectionReference")
                drDetailreturn("InvoiceReference") = drDealerReturn("InvoiceReference")
                drDetailreturn("SaleOrderReference") = drDealerReturn("SaleOrderReference")
                drDetailreturn("CreatedDate") = Date.Now
                drDetailreturn("UpdatedDate") = Date.Now
                drDetailreturn("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drDetailreturn("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drDetailreturn("SaleOrderReference") = drDealerReturn("SaleOrderReference")
                drDetailreturn("SupplierID") = drDealerReturn("SupplierID")
                dtDealerReturnDetail.Rows.Add(drDetailreturn)

            Next drDealerReturn



        Else
            ' In open mode the grid's own dataset is the one saved, so AcceptChanges below applies
            ' directly to it.
            mdsDealertReturn = dsDealertReturn
        End If


        ' mdsDealertReturn must already exist as a DataSet here. The tables are attached only when
        ' it has none yet. The header table is added directly, and Merge adds the detail table as
        ' a new table because none with its name exists.
        If mdsDealertReturn.Tables.Count <= 0 Then
            mdsDealertReturn.Tables.Add(dtSelect)

            mdsDealertReturn.Merge(dtDealerReturnDetail)

        End If

        Dim iByteTotal As Integer
        iByteTotal = 0
        ' No Try surrounds this call, so a service exception leaves the Save button enabled and
        ' the row changes pending.
        buffer = oWS.SaveDealerReturnByteWithTransaction(mCommon.CompressDataset(mdsDealertReturn), cSession.DealerCode)
        Dim ds As DataSet
        ds = Nothing
        If buffer IsNot Nothing Then
            ds = mCommon.DecompressDataSet(buffer, iByteTotal)


        End If
        ' AcceptChanges clears the row states, so a later setDealerReturnStatus sends through
        ' GetChanges only the edits it makes afterwards.
        mdsDealertReturn.AcceptChanges()

        Me.btnSave.Enabled = False
        mCommon.MsgBox("Save Sucessful.", MsgBoxStyle.Information, "salestar connect")

    End Sub
End Class
