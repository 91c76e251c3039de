' Event handlers and loaders for a dealer maintenance form. The user/time-stamp button puts a new
' header above the comment box text. The approval and reject checkboxes switch each other off. The
' address buttons pass a row to an address dialog and apply whatever row mdrAddress holds once the
' dialog closes. The dealer-network grid rebinds its accelerator dropdown per row, and the sale
' menus open sale forms for miDealerID only after a chain of checks. The stop button's Tag keeps
' an untranslated English value, which SaveCustomerHistory reads to choose the event type. Option
' Compare Text makes string comparisons here case-insensitive, such as form names and the Tag
' value.
Option Compare Text

Imports callarel.salestarWS
Imports Calritro.View.Common
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports callarel.wsPager
Imports callarel.wsFulfilment
Imports callarel.wsFNIClaim
Imports Salestar.Reports
Imports System.Drawing.Printing

Partial Public Class frmDealer
    Inherits frmBase

    Private Sub btnAddTimeStamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTimeStamp.Click

        ' sNNote is cleared first so that text from an earlier stamp is not reused if the dialog
        ' does not set it again.
        sNNote = ""

        Dim frmAN As New frmAddNote
        frmAN.SalestarOwner = Me

        If frmAN.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim intFirstLen As Integer
            Dim sNewUsername As String
            Dim sAddKeyword As String
            Dim intKeywordLen As Integer

            ' When the session has no employee row, the login user name is used in place of
            ' "FirstName LastName".
            If Not cSession.EmployeeData.Tables("tblEmployee").Rows.Count > 0 Then
                sNewUsername = cSession.UserName
            Else : sNewUsername = cSession.EmployeeData.Tables("tblEmployee").Rows(0).Item("FirstName") + " " + cSession.EmployeeData.Tables("tblEmployee").Rows(0).Item("LastName")
            End If

            ' The header ("by <name> on <date 24h>" plus a dashed line) goes first, then sNNote,
            ' three blank lines and the old comment text, so the newest entry is always at the
            ' top.
            sAddKeyword = mCommon.TranslateText("by", "") & " " & sNewUsername & " " & mCommon.TranslateText("on", "") & " " & Format(Date.Now, "dd/MMM/yyyy HH:mm") + vbCrLf _
            & "-------------------------------------------------------------------------------------------------------------------------------" & vbCrLf & sNNote + vbCrLf + vbCrLf + vbCrLf + txtComment.Text

            ' This is the same header measured up to the end of the dashed line, without the line
            ' break after it, so the caret can be placed right at the end of that line.
            intKeywordLen = Len(mCommon.TranslateText("by", "") & " " & sNewUsername & " " & mCommon.TranslateText("on", "") & " " & Format(Date.Now, "dd/MMM/yyyy HH:mm") + vbCrLf _
            & "-------------------------------------------------------------------------------------------------------------------------------")

            intFirstLen = Len(sAddKeyword) + 1

            ' The whole text is replaced, so any earlier per-character formatting of the box is
            ' reset by the font line below.
            txtComment.Text = sAddKeyword & "  " & vbNewLine
            txtComment.Font = New Font(txtComment.Font.Name, 8, FontStyle.Regular)

            BoldText(txtComment.Text)

            txtComment.Focus()
            ' Because the caret is placed at intKeywordLen, it ends up on the dashed separator
            ' line of the new entry.
            txtComment.SelectionStart = intKeywordLen
            txtComment.SelectionLength = 0
            txtComment.SelectionFont = New Font(txtComment.Font.Name, 8, FontStyle.Regular)
            txtComment.ScrollToCaret()
            txtComment.Refresh()

            ToolTip1.SetToolTip(btnAddTimeStamp, "Add User & Time Stamp.")

        End If

        frmAN.Dispose()

    End Sub

    Private Sub chkApproved_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApproved.CheckedChanged

        ' Approval and rejection exclude each other, so checking Approved clears and locks the
        ' reject controls.
        If chkApproved.Checked Then
            chkReject.Enabled = False
            chkReject.Checked = False
            lblReject.Enabled = False

            ' The "Approved By" text is only rebuilt for a new dealer (ID <= 0) or one not yet
            ' approved, so an existing approval stamp stays as loaded. If no lookup entry matches
            ' the logged-in employee, the label keeps its previous text. The time here uses a
            ' 12-hour clock with AM/PM.
            If miDealerID <= 0 Or mbApproved = False Then
                Dim rd = lookupDataList.AsParallel.FirstOrDefault(Function(r) r.ReferenceDataID = cSession.LogedInEmployeeID)

                If Not (rd Is Nothing) Then
                    Dim sName As String = rd.Name

                    lblApprovedBy.Text = "Approved By " & sName & " On " & Format(Date.Now, "dd/MMM/yyyy hh:mm tt")
                End If
            End If

            lblAwaitingApproval.Visible = False
            lblApprovedBy.Visible = True
        Else
            chkReject.Enabled = True
            lblReject.Enabled = True

            ' "Awaiting approval" is shown only for a saved dealer (ID > 0) that is not approved,
            ' and never for a new one.
            If mbApproved = False And miDealerID > 0 Then
                lblAwaitingApproval.Visible = True
            Else : lblAwaitingApproval.Visible = False
            End If

            lblApprovedBy.Visible = False
        End If
    End Sub

    Private Sub btnNewAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewAddress.Click
        Try
            Dim frmA As New frmAddress
            Dim drAddress As DataRow
            ' The row is created from the table's schema but not added to it. It only reaches the
            ' table if mdrAddress is set while the dialog is open.
            drAddress = mdsAddress.Tables(0).NewRow()
            ' Each new address gets an ID one lower than the previous new one, which keeps
            ' temporary IDs unique within the session.
            miAddressIncrement = miAddressIncrement - 1
            drAddress.BeginEdit()
            drAddress("AddressID") = miAddressIncrement
            drAddress("AddressTypeID") = 2
            drAddress("ContactID") = miContactID
            ' The new address becomes the default only when no existing row has bDefault=1. For
            ' example, with no addresses yet the first one gets 1, and later ones get DBNull.
            drAddress("bDefault") = IIf(mdsAddress.Tables(0).Select("bDefault=1").Length <= 0, 1, DBNull.Value)
            drAddress("ConsigneeName") = sOrganisationName & ""
            drAddress.EndEdit()

            frmA.AddressRow = drAddress
            frmA.SalestarOwner = Me
            frmA.StartPosition = FormStartPosition.CenterParent
            frmA.ShowDialog()
            frmA.Dispose()

            ' If mdrAddress is still Nothing after the dialog, nothing is added. It is then
            ' cleared so a later dialog cannot add the same row again.
            If Not IsNothing(mdrAddress) Then
                mdsAddress.Tables(0).Rows.Add(mdrAddress)
            End If
            mdrAddress = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSelectAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAddress.Click
        Try
            If dgvAddress.CurrentRow Is Nothing Then Exit Sub

            If Not dgvAddress.CurrentRow.Index = -1 Then
                Dim cm As CurrencyManager = DirectCast(Me.BindingContext(dgvAddress.DataSource, dgvAddress.DataMember), CurrencyManager)
                ' The row is taken from DefaultView at the grid's row index, which relies on the
                ' grid showing the rows in the same order as the table's default view.
                Dim drv As DataRowView = mdsAddress.Tables(0).DefaultView(dgvAddress.CurrentRow.Index)

                Dim frmA As New frmAddress
                Dim iValue As Integer

                ' The dialog is only given the row when AddressID parses as an integer.
                If Integer.TryParse(drv.Row.Item("AddressID").ToString, iValue) Then
                    frmA.AddressRow = drv.Row
                End If

                frmA.SalestarOwner = Me
                frmA.StartPosition = FormStartPosition.CenterParent
                ' mdrAddress is cleared before the dialog opens, so only a row set during this
                ' dialog is copied back below.
                mdrAddress = Nothing
                frmA.ShowDialog()

                ' After a delete, the address table is reloaded and the grid rebound instead of
                ' editing the local row.
                If frmA.IsAddressDeleted Then
                    LoadAddress()
                    BindAddress()
                Else
                    If Not IsNothing(mdrAddress) Then
                        Dim dr As DataRow
                        dr = drv.Row
                        dr.BeginEdit()
                        dr("AddressLine1") = mdrAddress.Item("AddressLine1")
                        dr("AddressLine2") = mdrAddress.Item("AddressLine2")
                        dr("AddressLine3") = mdrAddress.Item("AddressLine3")
                        dr("AddressLine4") = mdrAddress.Item("AddressLine4")
                        dr("AddressLine5") = mdrAddress.Item("AddressLine5")
                        dr("LineAddress") = mdrAddress.Item("LineAddress")
                        dr("City") = mdrAddress.Item("City")
                        dr("State") = mdrAddress.Item("State")
                        dr("PostCode") = mdrAddress.Item("PostCode")
                        dr("CountryID") = mdrAddress.Item("CountryID")
                        dr("PremisesTypeID") = mdrAddress.Item("PremisesTypeID")
                        dr("Name") = mdrAddress.Item("Name")
                        ' A blank consignee name falls back to the organisation name. For example,
                        ' DBNull & "" gives "", so sOrganisationName is stored.
                        dr("ConsigneeName") = IIf((mdrAddress.Item("ConsigneeName") & "" = "") = True, sOrganisationName, mdrAddress.Item("ConsigneeName"))
                        dr("HouseName") = mdrAddress.Item("HouseName")
                        dr.EndEdit()
                    End If
                End If
                frmA.Dispose()
            Else : mCommon.MsgBox("Please select an address.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDealerNetworks_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerNetworks.CellClick

        Try

            If dgvDealerNetworks.RowCount = 0 Then Exit Sub

            If e.RowIndex < 0 Then Exit Sub

            ' Only clicks on column 4, the accelerator dropdown, go on. Column 1 must hold the
            ' network used to fill the accelerator list.
            If Not e.ColumnIndex = 4 Then Exit Sub

            If IsNothing(dgvDealerNetworks.Item(1, e.RowIndex).Value) Or IsDBNull(dgvDealerNetworks.Item(1, e.RowIndex).Value) Then
                mCommon.MsgBox("Please select network", MsgBoxStyle.Critical, "salestar connect")
                Exit Sub
            Else
                ListAcceleratorForNetwork(dgvDealerNetworks.Item(1, e.RowIndex).Value)
            End If

            'List only accelerators without network under default accelerator selection
            With DirectCast(dgvDealerNetworks(4, e.RowIndex), DataGridViewComboBoxCell)
                ' A "Performance based" entry with AcceleratorID 0 is added to the accelerator
                ' table before the cell is bound to its default view.
                Dim drAccelerator As DataRow = mdsAccelerator.Tables(0).NewRow
                drAccelerator("Name") = "Performance based"
                drAccelerator("AcceleratorID") = 0
                mdsAccelerator.Tables(0).Rows.Add(drAccelerator)
                Dim dv As DataView = mdsAccelerator.Tables(0).DefaultView
                .DataSource = dv
                .DisplayMember = "Name"
                .ValueMember = "AcceleratorID"
            End With

            If e.ColumnIndex = 3 Then
                Dim cb_cell As DataGridViewCheckBoxCell = TryCast(dgvDealerNetworks.CurrentRow.Cells("bNetDealer"), DataGridViewCheckBoxCell)

                If Not IsDBNull(dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value) Then
                    If Not dgvDealerNetworks.Rows(e.RowIndex).Cells("ConnectionTypeID").Value = 3 Then
                        cb_cell.EditingCellFormattedValue = False
                    End If
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnNewDealerNetwrk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewDealerNetwrk.Click
        Try
            If dgvDealerNetworks.Rows.Count > 0 Then
                ' The last grid row is matched to the dataset's default view by position. If any
                ' of its four key fields is DBNull, the add is dropped silently, so only one
                ' incomplete row can exist at a time.
                Dim dr As DataRowView = mdsDealerNerwork.Tables(0).DefaultView(dgvDealerNetworks.Rows.Count - 1)

                If IsDBNull(dr("NetworkID")) Or IsDBNull(dr("AcceleratorID")) Or IsDBNull(dr("ConnectionTypeID")) Or IsDBNull(dr("NetworkDealerCode")) Then Exit Sub
            End If

            ' A blank row is added only when ValidateDealerNetWorkGrid passes. Its message refers
            ' to duplicate network and connection type pairs.
            If ValidateDealerNetWorkGrid() Then
                Dim drDealerNetwork As DataRow
                drDealerNetwork = mdsDealerNerwork.Tables(0).NewRow
                mdsDealerNerwork.Tables(0).Rows.Add(drDealerNetwork)
            Else
                mCommon.MsgBox("You cannot have duplicated networks and connection types on dealer networks.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub tsmiOpenSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmenuOpenSale.Click
        Try
            ' The search form is opened modeless for this dealer across all sale channels.
            Dim newsale As New frmSaleSearchForChannels(miDealerID, mCommon.SaleOrderChannel.All)
            newsale.SalestarOwner = Me
            newsale.StartPosition = FormStartPosition.CenterScreen
            newsale.Show()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmiNewSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMenuSale.Click
        Try
            ' The checks run in order and each one stops on failure: a data refresh in progress,
            ' any sale form already open in the owner chain, the distribution access right, and
            ' then a default stock location.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If FormLoaded("frmSale") Or FormLoaded("frmRetailNew") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Then
                Exit Sub
            End If

            Dim rSight As mCommon.SaleScreenRight = mCommon.SaleScreenRight.Distribution

            If Not mCommon.EmployeeAccessPermited(rSight, True) Then Exit Sub

            If Not IsDefaultLocationExist() Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "salestar connect")
                Exit Sub
            End If

            Dim newsaleform As New frmSaleDistribution
            ' Select(...)(0) throws when no current tblCustomer row matches miDealerID. The Catch
            ' below then shows that error.
            newsaleform(miDealerID, mdsDealer.Tables("tblCustomer").Select(" CustomerID=" & miDealerID, Nothing, DataViewRowState.CurrentRows)(0)) = True
            newsaleform.SalestarOwner = Me
            newsaleform.StartPosition = FormStartPosition.CenterScreen

            newsaleform.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtOrganisationName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The reference is only auto-filled for a new dealer when the prefix setting is on and
        ' both reference boxes still hold the same text.
        If mbSystemSettingDealerReferencePrefix AndAlso miDealerID = 0 AndAlso txtReference.Text.Trim = txtAlternateRef.Text.Trim Then
            ' For example, " a b " becomes "AB", so both references become "AB" & msRef. "Acme"
            ' gives "ACME", which is four characters, so the references are left as they are.
            Dim sPrefix As String = Replace(txtOrganisationName.Text.Trim.ToUpper, " ", "")

            If sPrefix <> "" AndAlso sPrefix.Length <= 3 Then
                txtReference.Text = sPrefix & msRef
                txtAlternateRef.Text = sPrefix & msRef
            End If
        End If
    End Sub

    Private Sub ListCustomerSharedAccountManager()
        Try

            ' A new dealer (ID 0) is sent as -1.
            mdsSharedAccountManager = oWS.ListCustomerSharedAccountManager(IIf(miDealerID = 0, -1, miDealerID), 0, 0, cSession.DealerCode)
            Dim intCount As Integer = 0

            chkSharedAccountManager.Items.Clear()

            For Each dr As DataRow In mdsSharedAccountManager.Tables("tblCustomerSharedAccountManager").Rows

                ' A null FullName is shown as an empty entry. EmpID is converted with CInt, so a
                ' null EmpID raises an error that the Catch reports.
                Dim cItems As New cListItems(IIf(Common.IsNullOrEmpty(dr("FullName")) = True, "", dr("FullName")), CInt(dr("EmpID")))
                chkSharedAccountManager.Items.Add(cItems)


                ' intCount follows the index of the item just added. A non-null EmployeeID marks
                ' that manager as already linked, so the item is checked.
                If Not IsDBNull(dr("EmployeeID")) Then
                    chkSharedAccountManager.SetItemChecked(intCount, True)
                End If

                intCount = intCount + 1
            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub OrderStatue()
        Try

            ' CboStatus is filled with reference data list 1 and a "<< All >>" entry. Errors are
            ' passed on to the caller.
            mCommon.GetReferenceDataList(lookupDataList, 1, "<< All >>", CboStatus, True)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Try
            ' The search covers forms owned by this form, then its SalestarOwner, then up to two
            ' further owner levels. Names are compared case-insensitively.
            For Each frm As Form In Me.OwnedForms
                If FormName = frm.Name Then
                    Return True
                End If
            Next

            For Each frm As Form In SalestarOwner.OwnedForms
                If FormName = frm.Name Then
                    Return True
                End If
            Next

            ' When an owner in the chain is not a frmBase or is Nothing, the casts or member
            ' access throw. The Catch turns that into False, so no form is treated as open.
            If Not DirectCast(SalestarOwner, frmBase).SalestarOwner Is Nothing Then
                For Each frm As Form In DirectCast(SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frm.Name Then
                        Return True
                    End If
                Next
            End If

            If Not DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner Is Nothing Then
                For Each frm As Form In DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frm.Name Then
                        Return True
                    End If
                Next
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function IsDefaultLocationExist() As Boolean
        Try
            Dim ds As DataSet = oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode)

            If Not ds.Tables("tblLocation") Is Nothing Then
                ' Both conditions are required, but they may be met by different rows: some active
                ' location available for sale, and some active default location. A missing table
                ' or a service error gives False.
                If ds.Tables("tblLocation").Select("IsActive=1 and isAvailableForSale=1").Length > 0 Then
                    If ds.Tables("tblLocation").Select("IsActive=1 and isdefault=1").Length > 0 Then
                        Return True
                    End If
                End If
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub setStopStatus()

        ' A DBNull bOnStop counts as 0. Only a value equal to "1" marks the dealer as on stop, and
        ' then the button offers "Remove Stop".
        If IIf(IsDBNull(mdsDealer.Tables(0).Rows(0).Item("bOnStop")) = True, 0, mdsDealer.Tables(0).Rows(0).Item("bOnStop")) = "1" Then
            Onstop = True
            tsSplitbtnStop.Text = Calritro.View.Common.mCommon.TranslateText("Remove Stop", "")
            ' The Tag keeps the untranslated text, while the visible text is translated.
            ' SaveCustomerHistory tests the Tag, so its check does not depend on the language.
            tsSplitbtnStop.Tag = "Remove Stop"
            tsSplitbtnStop.Image = WinResourceFile.ss_sub_dealer_active
            tsSplitbtnStop.TextImageRelation = TextImageRelation.ImageBeforeText
            lblOnstop.Visible = True
        Else
            Onstop = False
            tsSplitbtnStop.Text = Calritro.View.Common.mCommon.TranslateText("Stop", "")
            tsSplitbtnStop.Tag = "Stop"
            tsSplitbtnStop.Image = WinResourceFile.ss_sub_dealer_onstop
            tsSplitbtnStop.TextImageRelation = TextImageRelation.ImageBeforeText
            lblOnstop.Visible = False

        End If


    End Sub

    Private Sub ListHistory()
        mdsCustomerHistory = Common.oWS.CustomerHistoryList(0, miDealerID, cSession.DealerCode)
    End Sub

    Private Sub SaveCustomerHistory(ByVal iDealerID As Integer)
        Try
            Dim drCustomerHistory As DataRow
            ' The list is only fetched for its schema. Clone copies the structure with no rows, so
            ' the merged dataset holds just the new row, and GetChanges sends only that row.
            Dim dsHistory As DataSet = oWS.CustomerHistoryList(0, miDealerID, cSession.DealerCode)
            dsHistory = dsHistory.Clone
            mdsCustomerHistory = dsHistory
            Dim dt As DataTable
            dt = dsHistory.Tables(0).Clone

            drCustomerHistory = dt.NewRow
            drCustomerHistory("CustomerID") = iDealerID
            If Note Is Nothing Then Note = ""
            drCustomerHistory("Note") = IIf(IsDBNull(Note) = True, "", Note)
            ' The event type follows the button state from before this save. Tag "Stop" means the
            ' dealer was not on stop, giving type 2; otherwise it is type 1.
            If tsSplitbtnStop.Tag = "Stop" Then
                drCustomerHistory("EventTypeID") = 2
            Else
                drCustomerHistory("EventTypeID") = 1
            End If

            drCustomerHistory("EmployeeID") = cSession.LogedInEmployeeID
            ' Both dates are today's date written as "dd/MMM/yyyy" text, with no time part.
            drCustomerHistory("DateTime") = Format(Date.Today, "dd/MMM/yyyy")
            drCustomerHistory("CreatedDate") = Format(Date.Today, "dd/MMM/yyyy")
            drCustomerHistory("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dt.Rows.Add(drCustomerHistory)

            mdsCustomerHistory.Merge(dt)
            oWS.CustomerHistorySave(mdsCustomerHistory.GetChanges, cSession.DealerCode)
            ' setStopStatus reads bOnStop from mdsDealer, so the button only changes if that row
            ' was updated before this call.
            setStopStatus()

            ' Note is only cleared after a successful save. If the save fails, the text stays for
            ' a retry.
            Note = ""
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function ListData() As Boolean
        Try

            ListCustomerCategory()
            ListSource()
            ' If ListAccountManager returns False, the function returns False at once and the
            ' later lists are not loaded. Otherwise the result is set to True here, so an
            ' exception in a later loader is shown in a message box and the function still returns
            ' True.
            If ListAccountManager() = False Then Return False Else ListData = True
            ListCountry()
            ListTitle()
            ListCreditTerms()
            ListCreditCategory()
            CommunicationTypeList()
            BindCommunication()
            ListNetwork()
            ListConnectionType()
            ListAccelerator()
            ListTurnoverLevel()
            ListEmployeeCountLevel()
            ListProofType()
            ListSelfBillPolicy()
            ListVatGroup()


            ListCurrency()


            chkMergeInvoices.Checked = False

            rdoGross.Checked = True

            ' The designer sizes of the proof preview and logo boxes are stored as their maximum
            ' sizes.
            sizePreviewMaxSize = picProofPreview.Size
            sizeLogoViewMaxSize = pbLogo.Size

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
