' Lets the user search sale orders and then either open the chosen order in a channel-specific
' sale screen or pass the selection back to whichever form opened the search (CalritroOwner).
' Inisetting lays out the panels and sets mbForCommonSaleSearch and mdsSearchData, which
' btnSelect_Click reads later. btnSearch_Click uses IsWithFilter to ask for confirmation before an
' unfiltered search, then runs the search and binds the grid, and lnkShowAll_LinkClicked reruns it
' without the row limit. btnSelect_Click reads the bound grid through its CurrencyManager and
' fills the form-level fields iSelectedConnections and strSlectedInvoiceReference. Option Compare
' Text makes every "=" string comparison below case-insensitive, including the "cboSite" name
' check.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleSearchForChannels
    Inherits callarel.frmBase

    ''' <summary>
    ''' Handles the Select button in one of three ways. When the owner is a global purchase order,
    ''' the chosen orders are merged into that owner's table. When the form is not editable, the
    ''' chosen orders are saved as links to an audio record. Otherwise the current grid row is
    ''' opened in a sale screen or handed back to the owner. Any exception is shown in a message
    ''' box.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim bAllowAudioSale As Boolean
        Dim colDir As mCommon.SaleScreenRight
        Dim frmCopy As frmSaleBase
        Try

            ' Starts as True and is overwritten only by the result of SaveAudioSale below.
            bAllowAudioSale = True
            If bAllowMulSelect = True Then
                ' The code treats GetSelected's array as one slot longer than the number of chosen
                ' orders. This check and the loop bound "Length - 2" further down both rely on
                ' that. For example, three ticked orders give Length 4, and the loop runs 0 to 2.
                If Me.GetSelected.Length < 2 Then
                    mCommon.MsgBox("Please select at least one sale order to display.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If

            If TypeOf CalritroOwner Is frmGlobalPurchaseOrder Then
                Dim saleDT As DataTable
                saleDT = GetSelectedSaleOrders()

                ' A Nothing or empty result only produces a warning, and the dialog stays open so
                ' the user can choose again.
                If saleDT IsNot Nothing AndAlso saleDT.Rows.Count > 0 Then
                    If CType(CalritroOwner, frmGlobalPurchaseOrder).dtSelectedSaleOrders IsNot Nothing Then
                        ' Removes any row already held for the same SaleOrderID before merging, so
                        ' each order appears once in the owner's table and takes the newly fetched
                        ' values. Only the first match, dr(0), is removed for each incoming row.
                        For Each saleDr As DataRow In saleDT.Rows
                            Dim dr() As DataRow = CType(CalritroOwner, frmGlobalPurchaseOrder).dtSelectedSaleOrders.Select("SaleOrderID =" & saleDr("SaleOrderID"))

                            If dr.Length <> 0 Then
                                CType(CalritroOwner, frmGlobalPurchaseOrder).dtSelectedSaleOrders.Rows.Remove(dr(0))
                            End If
                        Next

                        ' Merge appends the fetched rows after the old duplicates have been
                        ' removed. When the owner had no table yet, the else branch instead
                        ' assigns saleDT itself, so both forms then refer to the same DataTable
                        ' object.
                        CType(CalritroOwner, frmGlobalPurchaseOrder).dtSelectedSaleOrders.Merge(saleDT)
                    Else
                        CType(CalritroOwner, frmGlobalPurchaseOrder).dtSelectedSaleOrders = saleDT
                    End If
                    ' Setting DialogResult to OK tells the calling purchase order form that its
                    ' table was updated.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    Exit Sub
                Else
                    mCommon.MsgBox("Could not select sale order(s)", MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub

                End If
            Else
                If mbEditable = False Then
                    Dim intcount As Integer = 0
                    Dim length As Integer = 0
                    ' Loads the existing audio-sale rows, which gives a table with the right
                    ' columns. New link rows are then added to it for each chosen order.
                    Dim dsDetails As DataSet = oWS.ListSaleAudio(-1, -1, miCommunicationHistoryID, miCustomerID, cSession.DealerCode)
                    length = GetSelected.Length
                    ' Loop upper bound is Length - 2 because of the extra slot described above.
                    ' With one chosen order (Length 2) the loop runs once, for index 0.
                    length -= 2
                    For intcount = 0 To length
                        Dim drDetails As DataRow = dsDetails.Tables(0).NewRow()
                        drDetails("saleorderID") = GetSelected.GetValue(intcount)
                        drDetails("CustomerID") = miCustomerID
                        drDetails("AudioID") = miCommunicationHistoryID
                        drDetails("CreatedDate") = Now
                        drDetails("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        dsDetails.Tables(0).Rows.Add(drDetails)
                    Next
                    If dsDetails IsNot Nothing Then
                        ' GetChanges returns only the rows added in the loop above, so only the
                        ' new links are sent to SaveAudioSale and the rows that were loaded are
                        ' not sent again.
                        bAllowAudioSale = oWS.SaveAudioSale(dsDetails.GetChanges, cSession.DealerCode)
                        If bAllowAudioSale Then
                            mCommon.MsgBox("Successfully attached sale(s).", MsgBoxStyle.Information, "calritro connect")
                        Else
                            mCommon.MsgBox("Could not attach sale(s).", MsgBoxStyle.Exclamation, "calritro connect")
                        End If
                        ' The handler exits after saving whether the save succeeded or failed, so
                        ' the form is not closed and the user sees the message box.
                        Exit Sub
                    End If
                End If

                If mdsSearchData Is Nothing Then
                    Exit Sub
                End If

                If Not mdsSearchData.Tables("tblSaleOrderSearch") Is Nothing And dgvDetails.SelectedRows.Count > 0 Then
                    If mdsSearchData.Tables("tblSaleOrderSearch").Rows.Count > 0 Then
                        ' Reading the order through the CurrencyManager for mdvSearchData gives
                        ' the row under the grid's position, taken from the view it is bound to.
                        Dim bmSaleDetail As CurrencyManager = Me.BindingContext(mdvSearchData)
                        Dim iSaleOrderID As Integer = CType(bmSaleDetail.Current, DataRowView)("SaleOrderID")
                        Dim strInvoiceRef As String = CType(bmSaleDetail.Current, DataRowView)("SaleOrderRef")
                        Dim iSaleOrderStatus As Integer = CType(bmSaleDetail.Current, DataRowView)("SaleOrderStatusID")
                        ' Only a positive SaleOrderID goes further. Otherwise nothing happens
                        ' except the possible Close below.
                        If iSaleOrderID > 0 Then
                            iSelectedConnections = GetSelected()
                            strSlectedInvoiceReference = GetSelectedInvoiceReference()

                            ' Common search (owner is frmMain or a repair order, as set in
                            ' Inisetting) or customer mode under any owner except frmInvoice opens
                            ' a new screen for the order. All other owners get the selection
                            ' written back into them in the Else branch.
                            If mbForCommonSaleSearch Or (mbForCustomer = True And TypeOf CalritroOwner Is frmInvoice = False) Then
                                ' Orders of type 2 take the return path. Which return screen opens
                                ' depends on ChannelID and, for channel 1, on system setting 67.
                                If CType(bmSaleDetail.Current, DataRowView)("SaleOrderTypeID") = 2 Then

                                    If CType(bmSaleDetail.Current, DataRowView)("ChannelID") = 1 Then
                                        Dim allowConsumerReturn As Boolean
                                        ' Setting 67 turns on the consumer-return screen only when
                                        ' its Value, trimmed and upper-cased, is "TRUE". A missing
                                        ' row or a DBNull value leaves allowConsumerReturn at its
                                        ' default of False, so the older frmSaleReturn screen
                                        ' opens.
                                        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67").Length > 0 Then
                                            Dim drSystemSetting As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67")(0)

                                            allowConsumerReturn = IIf(Not IsDBNull(drSystemSetting("Value")) AndAlso CType(drSystemSetting("Value"), String).Trim().ToUpper() = "TRUE", True, False)
                                        End If
                                        If allowConsumerReturn Then
                                            Dim fTest As New frmConsumerReturn(True)
                                            fTest.CalritroOwner = CalritroOwner
                                            fTest.ConnectionIDs = iSelectedConnections
                                            ' The form is shown before OpenedReturnOrder is
                                            ' assigned and LoadData is called, and that order is
                                            ' kept as written. The row passed in is the one bound
                                            ' to the first selected grid row.
                                            fTest.Show()

                                            fTest.OpenedReturnOrder = CType(dgvDetails.SelectedRows(0).DataBoundItem, System.Data.DataRowView).Row
                                            fTest.LoadData()
                                        Else
                                            Dim saleReturn As New frmSaleReturn
                                            saleReturn.Show()
                                            ' frmSaleReturn receives only the invoice reference of
                                            ' the current row, and it receives it after Show.
                                            saleReturn.InvoiceReferenceFromSaleSearch = CType(bmSaleDetail.Current, DataRowView)("InvoiceReference").ToString
                                        End If
                                    Else
                                        Dim fTest As New frmConsumerReturn
                                        fTest.CalritroOwner = CalritroOwner
                                        fTest.ConnectionIDs = iSelectedConnections
                                        fTest.Show()

                                        fTest.OpenedReturnOrder = CType(dgvDetails.SelectedRows(0).DataBoundItem, System.Data.DataRowView).Row
                                        fTest.LoadData()
                                    End If
                                Else
                                    Dim CalledChannelEnum As mCommon.SaleOrderChannel
                                    CalledChannelEnum = CType(bmSaleDetail.Current, DataRowView)("ChannelID")
                                    ' The user must pass three checks before any sale screen
                                    ' opens: site permission for the channel, no data refresh in
                                    ' progress, and no other sale screen already open. FormLoaded
                                    ' is given each form name as a string, and a match exits
                                    ' silently with no message.
                                    If CheckChannelSitePermission(CalledChannelEnum) = False Then Exit Sub
                                    If cSession.bRefreshDataAfterSaleInProgress = True Then
                                        mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                                        Exit Sub
                                    End If
                                    If FormLoaded("frmSale") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmSale") Or FormLoaded("frmSaleInternet") Or FormLoaded("frmRetailNew") Then
                                        Exit Sub
                                    End If

                                    ' Maps the order's channel to the screen right that
                                    ' EmployeeAccessPermited checks, before any form is created.
                                    Select Case CalledChannelEnum
                                        Case mCommon.SaleOrderChannel.ExternalCallCentre
                                            colDir = mCommon.SaleScreenRight.ExternalCallCentre

                                        Case mCommon.SaleOrderChannel.CallCentre
                                            colDir = mCommon.SaleScreenRight.CallCentre

                                        Case mCommon.SaleOrderChannel.Retail
                                            colDir = mCommon.SaleScreenRight.Retail

                                        Case mCommon.SaleOrderChannel.B2B
                                            colDir = mCommon.SaleScreenRight.B2B

                                        Case mCommon.SaleOrderChannel.Distribution
                                            colDir = mCommon.SaleScreenRight.Distribution

                                        Case mCommon.SaleOrderChannel.FulFillment
                                            colDir = mCommon.SaleScreenRight.Fulfillment

                                        Case mCommon.SaleOrderChannel.Internet
                                            colDir = mCommon.SaleScreenRight.Internet

                                    End Select

                                    If Not mCommon.EmployeeAccessPermited(colDir, True) Then Exit Sub

                                    ' Retail and fulfilment orders get no frmCopy here, because
                                    ' the blocks below open their own forms. VB does not fall
                                    ' through cases, so the empty Retail case does nothing.
                                    ' Distribution also receives the connection IDs here and has
                                    ' its invoice references cleared.
                                    Select Case CalledChannelEnum
                                        Case mCommon.SaleOrderChannel.ExternalCallCentre
                                            frmCopy = New frmSaleExternalCallCentre

                                        Case mCommon.SaleOrderChannel.CallCentre
                                            frmCopy = New frmSaleCallCentre

                                        Case mCommon.SaleOrderChannel.B2B
                                            frmCopy = New frmSaleB2B

                                        Case mCommon.SaleOrderChannel.Distribution
                                            frmCopy = New frmSaleDistribution
                                            frmCopy.ConnectionIDs = iSelectedConnections
                                            strSlectedInvoiceReference = Nothing

                                        Case mCommon.SaleOrderChannel.Retail
                                        Case mCommon.SaleOrderChannel.Internet
                                            frmCopy = New frmSaleInternet
                                    End Select

                                    If CalledChannelEnum = mCommon.SaleOrderChannel.Retail Then
                                        strSlectedInvoiceReference = Nothing
                                        Dim bUseOldRetailScreen As Boolean = False
                                        bUseOldRetailScreen = mCommon.UseOldRetailScreen()
                                        ' UseOldRetailScreen chooses between the older frmSale and
                                        ' frmRetailNew. Both are set up the same way: with several
                                        ' chosen orders, the first chosen ID becomes SaleOrderID
                                        ' and the full array becomes ConnectionIDs. With one
                                        ' order, the current row's ID is used.
                                        If bUseOldRetailScreen Then
                                            Dim SaleFormRetail As New frmSale
                                            If iSelectedConnections.Length > 1 Then
                                                SaleFormRetail.SaleOrderID(True) = iSelectedConnections(0)
                                                SaleFormRetail.ConnectionIDs = iSelectedConnections
                                            Else
                                                SaleFormRetail.SaleOrderID(True) = iSaleOrderID
                                            End If
                                            SaleFormRetail.CalritroOwner = CalritroOwner
                                            SaleFormRetail.StartPosition = FormStartPosition.CenterParent
                                            SaleFormRetail.Show()
                                        Else
                                            Dim SaleFormRetail As New frmRetailNew
                                            If iSelectedConnections.Length > 1 Then
                                                SaleFormRetail.SaleOrderID(True) = iSelectedConnections(0)
                                                SaleFormRetail.ConnectionIDs = iSelectedConnections
                                            Else
                                                SaleFormRetail.SaleOrderID(True) = iSaleOrderID
                                            End If
                                            SaleFormRetail.CalritroOwner = CalritroOwner
                                            SaleFormRetail.StartPosition = FormStartPosition.CenterParent
                                            SaleFormRetail.Show()
                                        End If
                                    ElseIf CalledChannelEnum = mCommon.SaleOrderChannel.FulFillment Then
                                        ' A fulfilment order opens as a modal dialog owned by this
                                        ' search form, and it is disposed once the dialog closes.
                                        Dim frmFulfilSaleOrderDetails As New frmFulfilmentOrderDetails
                                        frmFulfilSaleOrderDetails.CalritroOwner = Me
                                        frmFulfilSaleOrderDetails.SaleOrderID = iSaleOrderID
                                        frmFulfilSaleOrderDetails.StartPosition = FormStartPosition.CenterScreen
                                        frmFulfilSaleOrderDetails.ShowDialog()
                                        frmFulfilSaleOrderDetails.Dispose()
                                    Else
                                        ' Every remaining channel uses the frmCopy created above
                                        ' and opens it modelessly with the current row's order ID
                                        ' and all chosen connections.
                                        frmCopy.SaleOrderID = iSaleOrderID
                                        frmCopy.CalritroOwner = CalritroOwner
                                        frmCopy.ConnectionIDs = iSelectedConnections
                                        frmCopy.StartPosition = FormStartPosition.CenterParent
                                        frmCopy.Show()
                                    End If

                                End If
                            Else
                                ' Owner forms receive the current row's ID and status. With
                                ' several chosen orders they also receive ConnectionIDs. This
                                ' branch always uses the current row's ID, even when several
                                ' orders are chosen.
                                If TypeOf CalritroOwner Is frmSaleBase Then
                                    strSlectedInvoiceReference = Nothing
                                    If iSelectedConnections.Length > 1 Then
                                        CType(CalritroOwner, frmSaleBase).SaleOrderID = iSaleOrderID
                                        CType(CalritroOwner, frmSaleBase).ConnectionIDs = iSelectedConnections
                                        CType(CalritroOwner, frmSaleBase).SaleOrderStatusID = iSaleOrderStatus
                                    Else
                                        CType(CalritroOwner, frmSaleBase).SaleOrderID = iSaleOrderID
                                        CType(CalritroOwner, frmSaleBase).SaleOrderStatusID = iSaleOrderStatus
                                    End If
                                End If
                                If TypeOf CalritroOwner Is frmSaleFulfillment Then
                                    CType(CalritroOwner, frmSaleFulfillment).SaleOrderID = iSaleOrderID
                                End If
                                If TypeOf CalritroOwner Is frmInvoice And dgvDetails.CurrentCell Is Nothing = False Then
                                    ' The bound item of the current grid row gives the focused
                                    ' order, whatever order the grid is sorted in.
                                    CType(CalritroOwner, frmInvoice).SelectedSaleOrder = CType(dgvDetails.Rows(dgvDetails.CurrentCell.RowIndex).DataBoundItem, DataRowView).Row
                                End If
                                If TypeOf CalritroOwner Is frmSaleReprint Then
                                    CType(CalritroOwner, frmSaleReprint).InvoiceReferenceFromSaleSearch = strInvoiceRef
                                    ' The email cast sits in its own empty Try. A DBNull value or
                                    ' a missing column then leaves txtEmail as it was, and the
                                    ' invoice reference is still passed over.
                                    Try
                                        CType(CalritroOwner, frmSaleReprint).txtEmail.Text = CType(bmSaleDetail.Current, DataRowView)("CustomerEmailAddress")
                                    Catch ex As Exception

                                    End Try
                                End If
                                If (TypeOf CalritroOwner Is frmConsumerReturn) AndAlso dgvDetails.SelectedRows IsNot Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                                    ' When searching returns, several chosen orders go to the
                                    ' owner as ConnectionIDs, and a single order goes as the bound
                                    ' row. Otherwise the owner works from invoice references: the
                                    ' first reference plus the whole array when there are several,
                                    ' or the selected row's InvoiceReference when there is one.
                                    ' Each path clears the other kind of selection.
                                    If mbSearchReturns Then
                                        If (Not iSelectedConnections Is Nothing) And iSelectedConnections.Length > 1 Then
                                            CType(CalritroOwner, frmConsumerReturn).ConnectionIDs = iSelectedConnections
                                        Else
                                            CType(CalritroOwner, frmConsumerReturn).OpenedReturnOrder = CType(dgvDetails.SelectedRows(0).DataBoundItem, System.Data.DataRowView).Row
                                        End If
                                        strSlectedInvoiceReference = Nothing
                                    Else
                                        iSelectedConnections = Nothing
                                        If strSlectedInvoiceReference.Length > 1 Then
                                            CType(CalritroOwner, frmConsumerReturn).InvoiceReferenceFromSaleSearch = strSlectedInvoiceReference(0)
                                            CType(CalritroOwner, frmConsumerReturn).strSelectedInvoiceReference = strSlectedInvoiceReference
                                        Else
                                            CType(CalritroOwner, frmConsumerReturn).InvoiceReferenceFromSaleSearch = CType(dgvDetails.SelectedRows(0).DataBoundItem, System.Data.DataRowView).Row("InvoiceReference")
                                        End If

                                    End If
                                End If
                                ' frmSale and frmRetailNew owners get ConnectionIDs set before
                                ' SaleOrderID(True), and the first chosen ID is used when there
                                ' are several.
                                If TypeOf CalritroOwner Is frmSale Then
                                    If iSelectedConnections.Length > 1 Then
                                        CType(CalritroOwner, frmSale).ConnectionIDs = iSelectedConnections
                                        CType(CalritroOwner, frmSale).SaleOrderID(True) = iSelectedConnections(0)
                                    Else
                                        CType(CalritroOwner, frmSale).SaleOrderID(True) = iSaleOrderID
                                    End If
                                Else
                                    If TypeOf CalritroOwner Is frmRetailNew Then
                                        If iSelectedConnections.Length > 1 Then
                                            CType(CalritroOwner, frmRetailNew).ConnectionIDs = iSelectedConnections
                                            CType(CalritroOwner, frmRetailNew).SaleOrderID(True) = iSelectedConnections(0)
                                        Else
                                            CType(CalritroOwner, frmRetailNew).SaleOrderID(True) = iSaleOrderID
                                        End If
                                    Else
                                        If TypeOf CalritroOwner Is frmSaleB2B Then
                                            Dim fNewB2BSaleForm As New frmSaleB2B()
                                            fNewB2BSaleForm.CalritroOwner = Me.CalritroOwner
                                            fNewB2BSaleForm.ConnectionIDs = iSelectedConnections
                                            fNewB2BSaleForm.StartPosition = FormStartPosition.CenterParent
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' A search opened from frmMain stays open after a selection. Under every
                        ' other owner it closes once the selection has been handed over.
                        If (TypeOf CalritroOwner Is frmMain) = False Then
                            Me.Close()
                        End If

                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True as soon as either panel has a direct child control carrying a criterion:
    ''' non-empty TextBox text, a checked DateTimePicker, or a ComboBox whose SelectedValue is above
    ''' 0. cboSite in the advanced panel does not count. The type checks use exact GetType matches,
    ''' and controls nested inside other containers are not inspected. If an exception occurs, the
    ''' message is shown and the function returns its default, False.
    ''' </summary>
    Private Function IsWithFilter() As Boolean
        Try
            For Each ctrl As Control In pnlBasicSearch.Controls
                If ctrl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                    If Not ctrl.Text = "" Then
                        Return True
                    End If
                End If
                If ctrl.GetType Is GetType(System.Windows.Forms.DateTimePicker) Then
                    If CType(ctrl, DateTimePicker).Checked = True Then
                        Return True
                    End If
                End If
                If ctrl.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    If CType(ctrl, ComboBox).SelectedValue > 0 Then
                        Return True
                    End If
                End If
            Next
            For Each ctrl As Control In pnlAdvanceSearch.Controls
                If ctrl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                    If Not ctrl.Text = "" Then
                        Return True
                    End If
                End If
                If ctrl.GetType Is GetType(System.Windows.Forms.DateTimePicker) Then
                    If CType(ctrl, DateTimePicker).Checked = True Then
                        Return True
                    End If
                End If
                If ctrl.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    ' The site combo is skipped in the advanced panel only. A site value therefore
                    ' does not count as a filter there, and an unfiltered-search confirmation can
                    ' still appear when only a site is chosen.
                    If Not CType(ctrl, ComboBox).Name = "cboSite" Then
                        If CType(ctrl, ComboBox).SelectedValue > 0 Then
                            Return True
                        End If
                    End If

                End If
            Next
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shared by the basic and customer search buttons. The Finally block re-enables btnSearch and
    ''' resets the cursor on every exit, including the early Exit Sub when the user declines.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click, btnSearchForCustomer.Click
        Dim iResult As DialogResult
        Try
            Me.Cursor = Cursors.WaitCursor
            'the number of records to be displayed comes from the system settings
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=37").Length > 0 Then
                ' The row limit comes from system setting 37. When that setting is absent, 10 rows
                ' are used.
                NumberOfRecordsToBeDisplayed = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=37")(0).Item("Value"), Int32)
            Else
                NumberOfRecordsToBeDisplayed = 10
            End If

            ' A search with no criteria needs the user's confirmation. Yes falls through with no
            ' action and continues the search.
            If Not IsWithFilter() Then
                iResult = MessageBox.Show("Search will take several minutes. Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Select Case iResult
                    Case Windows.Forms.DialogResult.Yes
                    Case Windows.Forms.DialogResult.No
                        Exit Sub
                End Select
            End If
            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            ' The channel is taken from cboBasicChannel only for these three owner types. Under
            ' any other owner, miSaleChannelID keeps the value it already had.
            If TypeOf CalritroOwner Is frmMain Then
                miSaleChannelID = CType(cboBasicChannel.SelectedValue, mCommon.SaleOrderChannel)
            ElseIf TypeOf CalritroOwner Is frmConsumerReturn Then
                miSaleChannelID = CType(cboBasicChannel.SelectedValue, mCommon.SaleOrderChannel)
            ElseIf TypeOf CalritroOwner Is frmSaleReprint Then
                miSaleChannelID = CType(cboBasicChannel.SelectedValue, mCommon.SaleOrderChannel)
            End If
            ' Search, column setup and binding run only when ValidateCriteria passes, and always
            ' in that order. Purchase-order owners use SearchSaleOrderForPO instead of
            ' SearchSaleOrder.
            If ValidateCriteria() Then
                If Not TypeOf CalritroOwner Is frmGlobalPurchaseOrder Then
                    Call SearchSaleOrder(False)
                    Call CreateGridColumnStyle()
                    Call BindSearchResult()
                Else
                    Call SearchSaleOrderForPO(False)
                    Call CreateGridColumnStyle()
                    Call BindSearchResult()
                End If
            End If
            ' Search details are saved only in basic mode. Hidden site and order-type combos are
            ' disabled just while SaveSearchDetails runs and are then re-enabled whether or not
            ' they were hidden.
            If pnlBasicSearch.Visible = True And pnlCustomer.Visible = False Then
                If cboSite.Visible = False Then
                    cboSite.Enabled = False
                End If
                If cmbSaleordertype.Visible = False Then
                    cmbSaleordertype.Enabled = False
                End If
                mCommon.SaveSearchDetails(Me.Name, pnlBasicSearch, pnlAdvanceSearch)
                cboSite.Enabled = True
                cmbSaleordertype.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnSearch.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the last search with SearchSaleOrder(True) and rebinds the grid. It does nothing
    ''' until a search has bound the grid. Unlike btnSearch_Click, it does not call
    ''' CreateGridColumnStyle again.
    ''' </summary>
    Private Sub lnkShowAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Dim sDisplayedCount As String
        Try
            If dgvDetails.DataSource Is Nothing Then
                Exit Sub
            End If
            Cursor = cSession.BusyMousePointer
            Call SearchSaleOrder(True)
            Call BindSearchResult()

            ' The label shows the same RecordsCount, from the first row of tblSaleOrderSearch1, as
            ' both the found count and the displayed count. For example, 250 gives "250 sale
            ' order(s) found, 250 sale order(s) displayed."
            sDisplayedCount = mdsSearchData.Tables("tblSaleOrderSearch1").Rows(0)("RecordsCount")
            lblSearchResults.Text = sDisplayedCount & " " & Calritro.View.Common.mCommon.TranslateText("sale order(s) found", "") & ", " & sDisplayedCount & " " & Calritro.View.Common.mCommon.TranslateText("sale order(s) displayed.", "")
            ' Disabling the link stops a second show-all until it is enabled again.
            lnkShowAll.Enabled = False
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the form's first state: the translated title, the advanced link and the panels. It
    ''' also derives mbForCommonSaleSearch from the owner type and clears mdsSearchData, so
    ''' btnSelect_Click exits early until a search runs.
    ''' </summary>
    Private Sub Inisetting()
        Try

            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSaleSearch_Text"), "")
            llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE, "")
            Me.llAdvance.Tag = SHOWADVANCE
            pnlAdvanceSearch.Visible = False
            If mbForCustomer Then
                Me.pnlBasicSearch.Visible = False
                Me.pnlCustomer.Visible = True
                If TypeOf CalritroOwner Is frmCustomer Or TypeOf CalritroOwner Is frmDealer Or TypeOf CalritroOwner Is frmCustomerB2B Then
                    ' For customer, dealer and B2B customer owners, the customer date range is the
                    ' whole current month. The from date is day 1, and the to date uses the
                    ' month's DaysInMonth count, for example 30 in a 30-day month. Both strings
                    ' are converted to Date values and both pickers are checked, so IsWithFilter
                    ' counts them.
                    dtpCusFrom.Value = Now.ToString("1/MMM/yyyy")
                    dtpCusTo.Value = Date.DaysInMonth(Now.Year, Now.Month).ToString & Now.ToString("/MMM/yyyy")
                    dtpCusFrom.Checked = True
                    dtpCusTo.Checked = True
                End If
            Else
                Me.pnlBasicSearch.Visible = True
                Me.pnlCustomer.Visible = False
                SetScreenForChannel()
                ' Outside customer mode, both date pickers start unchecked, so they do not count
                ' as filters. They still default to the range from one month before today up to
                ' today.
                dtpToDate.Checked = False
                dtpFromDate.Checked = False
                dtpToDate.Value = Today

                dtpFromDate.Value = DateAdd(DateInterval.Month, -1, Today)
            End If
            ' Only a frmMain or repair-order owner makes this a common sale search. That choice
            ' sends btnSelect_Click down the path that opens new sale screens instead of writing
            ' to the owner.
            If CalritroOwner Is Nothing Then
                mbForCommonSaleSearch = False
            ElseIf TypeOf CalritroOwner Is frmMain Then
                mbForCommonSaleSearch = True
            ElseIf TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                mbForCommonSaleSearch = True
            Else
                mbForCommonSaleSearch = False
            End If
            mdsSearchData = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
