' Lets a dealer return, exchange or disconnect the items of one connection and send the result to
' the web service oWS. ClearScreen first loads tables with no records, then LoadConnectionDetail
' fills them for miConnectionID. The grids show the components not yet returned (dgvPrimary) and
' the returns queued so far (dgvSecondary). The return, exchange and disconnect buttons hand the
' same DataTable objects to frmDealerConnectionReturnOptions, so any rows it adds or changes are
' what btnSave_Click later gathers. Saving merges only the changed rows of the return,
' return-item, connection and component tables into one DataSet and makes a single
' DealerConnectionReturnSave call.
Option Compare Text

Imports Calritro.View.Common
Imports callarel.mCommon

''' <summary>
''' Option Compare Text above makes string comparisons here case-insensitive, including the
''' button-name test and the ExchangeWith empty check.
''' </summary>
Public Class frmDealerConnectionReturn
    ''' <summary>
    ''' dtConnection is expected to hold one row, read as Rows(0) throughout. dtConnectionComponent
    ''' holds every component of the connection, returned ones included.
    ''' </summary>
    Private dtConnection, dtConnectionComponent As DataTable
    ''' <summary>
    ''' These are replaced with fresh tables on every ClearScreen and LoadConnectionDetail, so
    ''' queued return rows that were not saved are dropped on reload.
    ''' </summary>
    Private dtDealerConnectionReturn, dtDealerConnectionReturnItem As DataTable
    ''' <summary>
    ''' Grid sources: dtComponentDisplay holds only unreturned components, and dtReturnDispaly
    ''' starts as an empty copy of the return-item schema that collects the queued returns.
    ''' </summary>
    Private dtComponentDisplay, dtReturnDispaly As DataTable
    Private mdsHandsetTrackableDetail, mdsSimTrackableDetail As DataSet 'Handset and sim details for connection discrepancy that updated with new info on return screen
    ''' <summary>
    ''' A value above zero means a specific connection is loaded or requested; Load, Cancel and
    ''' LoadConnectionDetail all test it that way.
    ''' </summary>
    Private miConnectionID As Integer
    Private mbSearchComplete As Boolean
    ''' <summary>
    ''' miCustomerID comes from the loaded connection's DealerID column, while miDealerID is only
    ''' the constructor argument used for the post-save dispatch lookup.
    ''' </summary>
    Private miCustomerID, miDealerID As Integer
    Private msTrackableNumber As String
    ''' <summary>
    ''' ReturnID is passed to frmDealerConnectionReturnOptions, and btnDisconnect_Click passes the
    ''' literal 3, which equals ConnectionDisconnection.
    ''' </summary>
    Private Enum ReturnOption As Int16
        ItemReturn = 1
        ItemExchange = 2
        ConnectionDisconnection = 3
    End Enum

    Public Property HandsetTrackableDetail() As DataSet
        Get
            Return mdsHandsetTrackableDetail
        End Get
        Set(ByVal value As DataSet)
            mdsHandsetTrackableDetail = value
        End Set
    End Property
    Public Property SimTrackableDetail() As DataSet
        Get
            Return mdsSimTrackableDetail
        End Get
        Set(ByVal value As DataSet)
            mdsSimTrackableDetail = value
        End Set
    End Property
    ''' <summary>
    ''' Setting it loads the connection at once, and SearchComplete turns True only if the load
    ''' succeeds. A failed load leaves the flag unchanged; ClearScreen is what resets it to False.
    ''' </summary>
    Public WriteOnly Property SetConnection() As Integer
        Set(ByVal value As Integer)
            miConnectionID = value
            If LoadConnectionDetail() Then mbSearchComplete = True
        End Set
    End Property
    ReadOnly Property SearchComplete() As Boolean
        Get
            Return mbSearchComplete
        End Get
    End Property
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Used when the form is opened for one known connection. After a save, DealerID and
    ''' TrackableNumber feed the dispatched-item check in btnSave_Click.
    ''' </summary>
    Sub New(ByVal ConnectionID As Integer, ByVal DealerID As Integer, ByVal TrackableNumber As String)
        InitializeComponent()
        miConnectionID = ConnectionID
        miDealerID = DealerID
        msTrackableNumber = TrackableNumber
    End Sub
    ''' <summary>
    ''' IniSettings must run first: its ClearScreen creates the empty tables that
    ''' LoadConnectionDetail and the grids depend on. With a preset connection, the search panel is
    ''' hidden so the user stays on that connection.
    ''' </summary>
    Private Sub frmDealerConnectionReturn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            IniSettings()
            If miConnectionID > 0 Then
                LoadConnectionDetail()
                pnlAction.Visible = False ' Disable new clicks
                btnSave.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ClearScreen discards the current connection and anything queued before the search dialog
    ''' opens. Save and Cancel are enabled only when the dialog returns OK.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ClearScreen()
            Dim sForm As New frmConnectionSearch
            sForm.CalritroOwner = Me
            sForm.StartPosition = FormStartPosition.CenterScreen
            If sForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                btnCancel.Enabled = True
                btnSave.Enabled = True
            End If
            sForm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the same connection from the service, throwing away queued returns and unsaved
    ''' status changes. If the reload fails, New stays disabled and Save and Cancel stay enabled.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ClearScreen()
            If miConnectionID > 0 Then
                LoadConnectionDetail()
                btnCancel.Enabled = True
                btnSave.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnNew.Enabled = False
            btnCancel.Enabled = True
            btnSave.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' With nothing queued in dtReturnDispaly, the save is a whole-connection disconnection. It
    ''' needs changed connection rows and a ConnectionStatusID that is now 5. With queued items, any
    ''' new handset or SIM trackable records are created first, and a False result from that step
    ''' aborts the whole save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dsTemp, dsDisconnect As DataSet
            If dtReturnDispaly.Rows.Count = 0 Then 'Disconnection
                If dtConnection.GetChanges Is Nothing Then
                    mCommon.MsgBox("No changes have done.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                Else
                    If dtConnection.Rows(0).Item("ConnectionStatusID") = 5 Then
                        FillConnectionReturn()
                    Else
                        mCommon.MsgBox("No changes have done.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                End If
            Else
                If Not updateNewTrackableDetails() Then
                    Exit Sub
                Else
                    FillConnectionReturn()
                    FillConnectionReturnItem()
                End If
            End If

            ' GetChanges returns only added, modified or deleted rows, so unchanged rows are never
            ' sent. Tables with no changes are skipped, so dsTemp can end up holding just the
            ' connection and return-header tables.
            dsTemp = New DataSet
            If dtDealerConnectionReturn.GetChanges Is Nothing = False Then dsTemp.Merge(dtDealerConnectionReturn.GetChanges)
            If dtDealerConnectionReturnItem.GetChanges Is Nothing = False Then dsTemp.Merge(dtDealerConnectionReturnItem.GetChanges)
            If dtConnection.GetChanges Is Nothing = False Then dsTemp.Merge(dtConnection.GetChanges)
            If dtConnectionComponent.GetChanges Is Nothing = False Then dsTemp.Merge(dtConnectionComponent.GetChanges)

            If Not dsTemp Is Nothing Then
                ' The connection ID comes from the loaded row, not from miConnectionID.
                oWS.DealerConnectionReturnSave(dsTemp, CInt(dtConnection.Rows(0).Item("ConnectionID")), cSession.DealerCode)
                mCommon.MsgBox("Successfully Saved.", MsgBoxStyle.Information, "calritro connect")
                ' When opened from manual registration, the service is asked for dispatched items
                ' that still match the trackable number. If any are found, the form closes with
                ' OK. Otherwise the user chooses between closing and staying on the reloaded
                ' connection.
                If TypeOf CalritroOwner Is frmDealerConnectionRegistrationManually Then
                    dsDisconnect = oWS.DispatchedItemDetails(0, miDealerID, 4, msTrackableNumber, 0, 0, False, cSession.DealerCode)
                    If dsDisconnect.Tables(0) IsNot Nothing AndAlso dsDisconnect.Tables(0).Rows.Count > 0 Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        If mCommon.MsgBox(msTrackableNumber & " " & mCommon.GetResourceString("CancelItemFromConnection_Msg"), MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                            Me.Close()
                        Else
                            ' Staying keeps the form locked to this connection: the search panel
                            ' and Cancel are hidden, and Save moves into Cancel's place.
                            ClearScreen()
                            LoadConnectionDetail()
                            pnlAction.Visible = False ' Disable new clicks
                            btnCancel.Visible = False
                            btnSave.Enabled = True
                            btnSave.Left = btnCancel.Left
                        End If
                    End If
                Else
                    ' Reloading shows only the components still unreturned after the save and
                    ' clears the queued list.
                    ClearScreen()
                    LoadConnectionDetail()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A customer ID of 0 (no connection loaded) does nothing. The dealer form is shown only if
    ''' bError is still True after it is constructed with the ID.
    ''' </summary>
    Private Sub lnklblCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnklblCustomer.Click
        Try
            If miCustomerID = Nothing Then Exit Sub
            Dim bError As Boolean = True
            Dim sForm As New frmDealer(miCustomerID, bError)
            If bError Then
                sForm.DealerID = miCustomerID
                sForm.CalritroOwner = Me
                sForm.StartPosition = FormStartPosition.CenterScreen
                sForm.ShowDialog()
            End If
            sForm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by Return and Exchange; the sender's Name picks ItemExchange or ItemReturn. Only
    ''' ProductTypeID 1, 2, 3 or 5 continue, so a row of type 4, for example, is silently ignored. A
    ''' component already queued in dtReturnDispaly is refused with a message.
    ''' </summary>
    Private Sub btnReturn_Exchange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturn.Click, btnExchange.Click
        Try
            ' RowCount compared with Nothing is a test for zero rows.
            If dgvPrimary.RowCount = Nothing Then Exit Sub

            Dim ReturnID As Short
            ' The CurrencyManager of the bound default view gives the row selected in dgvPrimary,
            ' which may differ from the table order after sorting.
            Dim rwView As DataRowView = DirectCast(Me.BindingContext(dtComponentDisplay.DefaultView), CurrencyManager).Current
            Dim rwConnectionComponent As DataRow = rwView.Row
            ' CurrentRows leaves out deleted rows, so a queued return that was removed no longer
            ' counts as returned.
            Dim selRows() As DataRow = dtReturnDispaly.Select("ConnectionComponentID =" & rwConnectionComponent.Item("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)

            If Not (rwConnectionComponent.Item("ProductTypeID") = 1 Or rwConnectionComponent.Item("ProductTypeID") = 2 Or rwConnectionComponent.Item("ProductTypeID") = 3 Or rwConnectionComponent.Item("ProductTypeID") = 5) Then Exit Sub
            If Not selRows Is Nothing AndAlso selRows.Length > 0 Then
                mCommon.MsgBox("Selected item already returned.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If CType(sender, Button).Name = "btnExchange" Then
                ReturnID = ReturnOption.ItemExchange
            Else
                ReturnID = ReturnOption.ItemReturn
            End If

            Dim sForm As New frmDealerConnectionReturnOptions(dtConnection, dtConnectionComponent, dtReturnDispaly, ReturnID, CInt(rwConnectionComponent.Item("ConnectionComponentID")))
            sForm.StartPosition = FormStartPosition.CenterScreen
            sForm.CalritroOwner = Me
            sForm.ShowDialog()
            sForm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only statuses 3 and 4 open the options dialog, with ConnectionDisconnection and component ID
    ''' 0 so that it acts on the whole connection. Statuses 5 and 6 get a message, and any other
    ''' status does nothing.
    ''' </summary>
    Private Sub btnDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        Try
            If dgvPrimary.RowCount = Nothing Then Exit Sub
            Dim rwConnection As DataRow = dtConnection.Rows(0)

            If rwConnection.Item("ConnectionStatusID") = 3 Or rwConnection.Item("ConnectionStatusID") = 4 Then '3 = Dispatched, 4 = Awaiting 
                Dim sForm As New frmDealerConnectionReturnOptions(dtConnection, dtConnectionComponent, dtReturnDispaly, 3, 0)
                sForm.StartPosition = FormStartPosition.CenterScreen
                sForm.CalritroOwner = Me
                sForm.ShowDialog()
                sForm.Dispose()
            ElseIf rwConnection.Item("ConnectionStatusID") = 5 Or rwConnection.Item("ConnectionStatusID") = 6 Then '5 = Connected, 6 = Closed
                mCommon.MsgBox("Connection is already disconnected.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the first existing header row, updating only the employee, or adds one with the
    ''' connection's ID, reference and dealer. A repeated save therefore never creates a second
    ''' header. Errors are shown but not rethrown, so btnSave_Click still goes on to merge and save.
    ''' </summary>
    Private Sub FillConnectionReturn() 'Create connection return 
        Try
            Dim nrwTemp As DataRow
            If Not dtDealerConnectionReturn Is Nothing AndAlso dtDealerConnectionReturn.Rows.Count > 0 Then
                nrwTemp = dtDealerConnectionReturn.Rows(0)
                nrwTemp.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else
                nrwTemp = dtDealerConnectionReturn.NewRow()
                dtDealerConnectionReturn.Rows.Add(nrwTemp)
                nrwTemp.Item("ConnectionID") = dtConnection.Rows(0).Item("ConnectionID")
                nrwTemp.Item("ConnectionReference") = dtConnection.Rows(0).Item("Reference")
                nrwTemp.Item("DealerID") = miCustomerID
                nrwTemp.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            nrwTemp.Item("ReturnDate") = Now.Date
            ' For example, a connection at status 3 returning one item gets bClawBacked 0. On the
            ' disconnection path of btnSave_Click the status is 5, so the header is always marked
            ' 1 there.
            If dtConnection.Rows(0).Item("ConnectionStatusID") = 5 Or dtConnection.Rows(0).Item("ConnectionStatusID") = 6 Then '5 = Connected, 6 = Closed
                nrwTemp.Item("bClawBacked") = 1
            Else
                nrwTemp.Item("bClawBacked") = 0 'claw backing should be true only for connected and closed disconnections
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rows are built only while the item table is empty, so a second save on the same tables adds
    ''' nothing. Each queued row gives one item carrying ConnectionComponentID, and an exchange adds
    ''' a second item carrying ReturnedComponentID. For example, two queued rows with one exchange
    ''' produce three item rows.
    ''' </summary>
    Private Sub FillConnectionReturnItem() 'Create connection return item
        Try
            Dim nrwTemp, nrwTempExchange As DataRow
            If dtDealerConnectionReturnItem.Rows.Count > 0 Then
            Else
                If Not dtReturnDispaly Is Nothing AndAlso dtReturnDispaly.Rows.Count > 0 Then
                    For Each rw As DataRow In dtReturnDispaly.Rows
                        nrwTemp = dtDealerConnectionReturnItem.NewRow()
                        dtDealerConnectionReturnItem.Rows.Add(nrwTemp)
                        nrwTemp.Item("ConnectionComponentID") = rw.Item("ConnectionComponentID")
                        nrwTemp.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ' Appending "" turns a DBNull ExchangeWith into an empty string, so a
                        ' missing value counts as no exchange.
                        If (rw.Item("ExchangeWith") & "") <> "" Then
                            nrwTempExchange = dtDealerConnectionReturnItem.NewRow()
                            dtDealerConnectionReturnItem.Rows.Add(nrwTempExchange)
                            nrwTempExchange.Item("ReturnedComponentID") = rw.Item("ConnectionComponentID")
                            nrwTempExchange.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' ClearScreen comes last so that the grids already have their fixed columns when the empty
    ''' tables are bound.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmDealerConnectionReturn_Text"), "")
            CreateGridColumnStyle()
            mCommon.GridStyling(dgvPrimary)
            mCommon.GridStyling(dgvSecondary)
            ClearScreen()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' AutoGenerateColumns is off, so only these columns appear. dgvPrimary binds to the component
    ''' table's ComponentCode and ComponentName, while dgvSecondary expects ProductCode, ProductName
    ''' and ExchangeWith on the return-item schema.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            With dgvPrimary
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = True
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                With .Columns
                    .Clear()
                    .Add(mCommon.AddDataGridViewColumn("Product Code", "ComponentCode", 125, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Product Name", "ComponentName", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Trackable Detail", "TrackableInfo", 325, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            End With
            With dgvSecondary
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = True
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                With .Columns
                    .Clear()
                    .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 125, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Trackable Detail", "TrackableInfo", 325, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Exchange With", "ExchangeWith", 400, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requests ID -1 from both service calls and Clone copies only their columns, giving the grids
    ''' correctly shaped tables with no selected connection. The service credentials are set before
    ''' each call. miConnectionID and miCustomerID are not reset here.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            btnNew.Enabled = True
            lblConnectionDate.Text = ""
            lblConnectionRef.Text = ""
            lnklblCustomer.Text = ""
            btnUndoReturn.Visible = False
            btnExchangeReturned.Visible = False
            mbSearchComplete = False

            Dim ds As DataSet
            Dim auth As New Calritro.View.Common.ws.cCalritroAuthentication
            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = auth
            ds = oWS.ListConnectionDetail(-1, cSession.DealerCode)
            dtConnection = ds.Tables("tblConnection")
            dtConnectionComponent = ds.Tables("tblConnectionComponent")
            dtComponentDisplay = dtConnectionComponent.Clone
            Dim dsDisconnection As DataSet = oWS.DealerConnectionReturnDetail(-1, cSession.DealerCode)
            dtDealerConnectionReturn = dsDisconnection.Tables("tblDealerConnectionReturn")
            dtDealerConnectionReturnItem = dsDisconnection.Tables("tblDealerConnectionReturnItem")
            dtReturnDispaly = dtDealerConnectionReturnItem.Clone
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The views are read-only only for grid edits. Rows added to the tables in code, such as
    ''' queued returns, still appear.
    ''' </summary>
    Private Sub BindData()
        Try
            With dtComponentDisplay.DefaultView
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvPrimary.DataSource = dtComponentDisplay.DefaultView

            With dtReturnDispaly.DefaultView
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvSecondary.DataSource = dtReturnDispaly.DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' For handset (type 1) and SIM (type 5) separately, it takes the first component added in this
    ''' session that is unreturned and points to a returned component. A negative TrackableItemID
    ''' marks a record not yet on the server, so the matching detail DataSet must be present with
    ''' both tables non-empty. Each case is checked in turn, and any missing piece returns False so
    ''' btnSave_Click stops.
    ''' </summary>
    Private Function updateNewTrackableDetails() As Boolean
        Try
            Dim drHnadset As DataRow = Nothing
            Dim drSim As DataRow = Nothing
            Dim drListTmp() As DataRow

            'Handset trackable item update
            drListTmp = dtConnectionComponent.Select("ProductTypeID =1 and isnull(bReturned,0)=0 and isnull(ReturnComponentID,0) > 0", Nothing, DataViewRowState.Added)
            If Not drListTmp Is Nothing AndAlso drListTmp.Length > 0 Then drHnadset = drListTmp(0)
            If Not drHnadset Is Nothing Then
                If drHnadset.Item("TrackableItemID") < 0 Then
                    If mdsHandsetTrackableDetail Is Nothing Then Return False
                    If mdsHandsetTrackableDetail.Tables("tblTrackableItem") Is Nothing Or mdsHandsetTrackableDetail.Tables("tblTrackableNumber") Is Nothing Then Return False
                    If mdsHandsetTrackableDetail.Tables("tblTrackableItem").Rows.Count = 0 Or mdsHandsetTrackableDetail.Tables("tblTrackableNumber").Rows.Count = 0 Then Return False

                    Dim dsItem, dsNumber As New DataSet
                    dsItem.Merge(mdsHandsetTrackableDetail.Tables("tblTrackableItem"))
                    dsNumber.Merge(mdsHandsetTrackableDetail.Tables("tblTrackableNumber"))
                    ' The field is replaced with the service's result, and that result's first
                    ' item ID is written back. For example, a component holding -1 takes whatever
                    ' ID the service returns. The handset call runs before the SIM is checked, so
                    ' a SIM failure returns False after the handset record was already saved.
                    mdsHandsetTrackableDetail = oWS.SaveTrackableItemsForDiscrepancy(dsItem, dsNumber, Nothing, cSession.DealerCode)
                    If Not mdsHandsetTrackableDetail.Tables("tblTrackableItem") Is Nothing AndAlso mdsHandsetTrackableDetail.Tables("tblTrackableItem").Rows.Count > 0 Then
                        drHnadset.Item("TrackableItemID") = mdsHandsetTrackableDetail.Tables("tblTrackableItem").Rows(0).Item("TrackableItemID")
                    Else
                        Return False
                    End If
                End If
            End If

            'Sim trackable item update
            drListTmp = dtConnectionComponent.Select("ProductTypeID =5 and isnull(bReturned,0)=0 and isnull(ReturnComponentID,0) > 0", Nothing, DataViewRowState.Added)
            If Not drListTmp Is Nothing AndAlso drListTmp.Length > 0 Then drSim = drListTmp(0)
            If Not drSim Is Nothing Then
                If drSim.Item("TrackableItemID") < 0 Then
                    If mdsSimTrackableDetail Is Nothing Then Return False
                    If mdsSimTrackableDetail.Tables("tblTrackableItem") Is Nothing Or mdsSimTrackableDetail.Tables("tblTrackableNumber") Is Nothing Then Return False
                    If mdsSimTrackableDetail.Tables("tblTrackableItem").Rows.Count = 0 Or mdsSimTrackableDetail.Tables("tblTrackableNumber").Rows.Count = 0 Then Return False

                    Dim dsItem, dsNumber As New DataSet
                    dsItem.Merge(mdsSimTrackableDetail.Tables("tblTrackableItem"))
                    dsNumber.Merge(mdsSimTrackableDetail.Tables("tblTrackableNumber"))
                    ' Same steps as the handset block, applied to the SIM replacement row and
                    ' mdsSimTrackableDetail.
                    mdsSimTrackableDetail = oWS.SaveTrackableItemsForDiscrepancy(dsItem, dsNumber, Nothing, cSession.DealerCode)
                    If Not mdsSimTrackableDetail.Tables("tblTrackableItem") Is Nothing AndAlso mdsSimTrackableDetail.Tables("tblTrackableItem").Rows.Count > 0 Then
                        drSim.Item("TrackableItemID") = mdsSimTrackableDetail.Tables("tblTrackableItem").Rows(0).Item("TrackableItemID")
                    Else
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns False when no ID is set, when every component already has bReturned set, or on any
    ''' error. On success, dtConnectionComponent keeps all components, but dtComponentDisplay
    ''' receives only the unreturned ones. The return tables are recreated empty and rebound.
    ''' </summary>
    Private Function LoadConnectionDetail() As Boolean
        Try
            If miConnectionID > 0 Then
                Dim auth As New Calritro.View.Common.ws.cCalritroAuthentication
                auth.UserName = cSession.UserName
                auth.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = auth
                Dim dsRead As DataSet = oWS.ListConnectionDetail(miConnectionID, cSession.DealerCode)
                ' ISNULL treats a missing bReturned as 0, so components never flagged count as
                ' still in the connection.
                If dsRead.Tables("tblConnectionComponent").Select("isnull(bReturned,0) =0 ").Length > 0 Then 'CONNECTED AND NOT CALWED BACKED
                    dtConnection = dsRead.Tables("tblConnection")
                    dtConnectionComponent = dsRead.Tables("tblConnectionComponent")
                    lblConnectionRef.Text = dtConnection.Rows(0).Item("Reference") & ""
                    lblConnectionDate.Text = Format(dtConnection.Rows(0).Item("ActivatedDate"), "dd/MMM/yyyy")
                    ' This DealerID is used as the customer ID for the name lookup, the customer
                    ' link and the DealerID of a new return header.
                    miCustomerID = dtConnection.Rows(0).Item("DealerID")

                    auth.UserName = cSession.UserName
                    auth.Password = cSession.Password
                    oWS.cCalritroAuthenticationValue = auth
                    Dim dsCustomer As DataSet = oWS.CustomerSearchSaleForID(miCustomerID, cSession.DealerCode)
                    lnklblCustomer.Text = dsCustomer.Tables("tblCustomerSearch").Rows(0).Item("CustomerDispayName")

                    Dim dsTemp As New DataSet
                    ' Merging the selected rows into a new DataSet creates a separate table named
                    ' tblConnectionComponent. Edits to it do not reach dtConnectionComponent.
                    dsTemp.Merge(dsRead.Tables("tblConnectionComponent").Select("isnull(bReturned,0) =0 "))
                    dtComponentDisplay = dsTemp.Tables("tblConnectionComponent")

                    Dim dsDisconnection As DataSet = oWS.DealerConnectionReturnDetail(-1, cSession.DealerCode)
                    dtDealerConnectionReturn = dsDisconnection.Tables("tblDealerConnectionReturn")
                    dtDealerConnectionReturnItem = dsDisconnection.Tables("tblDealerConnectionReturnItem")
                    dtReturnDispaly = dtDealerConnectionReturnItem.Clone
                    BindData()
                Else
                    Return False 'Connection already claw backed
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
