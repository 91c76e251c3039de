' Runs a lead search dialog. It collects criteria from the form's text boxes, combos and check
' boxes and sends them, with the session credentials, to the shared web service. The first
' returned table is sorted by lead reference and bound to the grid, and the second table supplies
' the total match count. Leads are chosen with a tick-box column, or the grid's current row when
' nothing is ticked; OK either passes the first ID back to a frmCustomerCall owner or opens the
' chosen leads. Load must run before the first search so the lead sources and columns exist, and a
' search must run before any selection is read, because the selection reads mdsSearchData. Option
' Compare Text makes the Tag and form-name comparisons below case-insensitive.
Option Compare Text

Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common

Public Class frmLeadSearch

    Private ds As DataSet
    ''' <summary>
    ''' First table of the latest search result; its row count decides whether the select-all and
    ''' unselect links are enabled.
    ''' </summary>
    Private dtSearchResult As DataTable

    Private msPostcode As String = ""
    Private msLastName As String = ""

    ''' <summary>
    ''' Default view of the result table, sorted by LeadReference and bound to the grid; the
    ''' selection code asks BindingContext for this same object so that its current row matches the
    ''' grid's.
    ''' </summary>
    Private dvSearchData As DataView
    ''' <summary>
    ''' Whole dataset from the latest search: table 0 holds the lead rows and table 1 row 0 holds
    ''' RecordsCount.
    ''' </summary>
    Private mdsSearchData As DataSet
    Private iSelectedIDS() As Integer

    ''' <summary>
    ''' Filled by the same filter and row order as iSelectedIDS, so index i of both arrays describes
    ''' the same lead.
    ''' </summary>
    Private strSlectedLeadReferences() As String
    ''' <summary>
    ''' Exceptions are rethrown, so each caller shows its own message box; bShowAll is passed to the
    ''' service unchanged.
    ''' </summary>
    Private Sub Search(Optional ByVal bShowAll As Boolean = False)
        Try
            ' Columns are rebuilt first because the bSelect tick column exists only for customer
            ' type index 0.
            CreateGridColumnStyle(cboCustomerType.SelectedIndex)

            ' The authentication header is set on the shared service object before every call.
            Dim oAuth As New Calritro.View.Common.ws.cSalestarAuthentication
            oAuth.UserName = Calritro.View.Common.cSession.UserName
            oAuth.Password = Calritro.View.Common.cSession.Password
            Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oAuth

            ' Zero means no lead-source filter. Index 0 is the "<<Not Set>>" row that
            ' LoadLeadSource inserts with ID 0, so it is skipped too.
            Dim lLeadSource As Integer = 0
            If cmbLeadSource.Items.Count > 0 AndAlso cmbLeadSource.SelectedIndex > 0 Then
                lLeadSource = CType(cmbLeadSource.SelectedValue, Integer)
            End If
            Dim lCustomerTypeIndex As Integer

            ' With a frmMain owner, Load fills the combo with only Personal and Corporate, so the
            ' index is shifted up by one; for example, Corporate at index 1 is sent as 2. The
            ' column layout above still uses the unshifted index.
            If TypeOf SalestarOwner Is frmMain Then
                lCustomerTypeIndex = (cboCustomerType.SelectedIndex + 1)
            Else
                lCustomerTypeIndex = cboCustomerType.SelectedIndex
            End If

            mdsSearchData = Calritro.View.Common.Common.oWS.SearchLeadForDisplaying(txtName.Text, txtPostcode.Text, _
                                                                                    "", txtCity.Text, _
                                                              txtSatet.Text, txtMobile.Text, _
                                                             txtPhone.Text, txtLeadRef.Text, txtHandset.Text, txtTariff.Text, _
                                                             chkSusDup.Checked, chkDeleted.Checked, txtTown.Text, txtNetRef.Text, _
                                                             txtCustomerRef.Text.Trim(), lLeadSource, txtCompName.Text, _
                                                             Calritro.View.Common.cSession.DealerCode, lCustomerTypeIndex, _
                                                             chkVerified.Checked, bShowAll)

            dtSearchResult = mdsSearchData.Tables(0)

            ' The select-all and unselect links are only useful when rows came back.
            If dtSearchResult.Rows.Count > 0 Then
                lblSelectAll.Enabled = True
                lblUnSetelect.Enabled = True
            Else
                lblSelectAll.Enabled = False
                lblUnSetelect.Enabled = False
            End If
            ' The sort is set before the view is taken, so the grid and both selection arrays
            ' follow lead-reference order.
            mdsSearchData.Tables(0).DefaultView.Sort = "LeadReference"
            dvSearchData = mdsSearchData.Tables(0).DefaultView

            ' Edit is allowed so the tick box can write bSelect into the row; rows cannot be added
            ' or deleted from the grid.
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False

            End With
            dgvResults.DataSource = dvSearchData
            ' RecordsCount is the total number of matches, which can exceed the rows returned. For
            ' example, 250 found and 100 returned gives "250 lead(s) found, 100 lead(s) displayed"
            ' plus the Show All hint.
            If CInt(mdsSearchData.Tables(1).Rows(0)("RecordsCount")) > mdsSearchData.Tables(0).Rows.Count Then
                lblSearchResults.Text = mdsSearchData.Tables(1).Rows(0)("RecordsCount").ToString & " lead(s) found, " & mdsSearchData.Tables(0).Rows.Count & " lead(s) displayed. Click ‘Show All’ to display the rest of the results."
            Else
                lblSearchResults.Text = mdsSearchData.Tables(1).Rows(0)("RecordsCount").ToString & " lead(s) found, " & mdsSearchData.Tables(0).Rows.Count & " lead(s) displayed."
            End If
            lblSearchResults.Visible = True
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Matches owned forms by Name, case-insensitively under Option Compare Text. It restores and
    ''' raises the first match and returns True, or returns False when no owned form has that name.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean

        For Each f As Form In Me.OwnedForms
            If FormName = f.Name Then
                f.WindowState = FormWindowState.Normal
                f.BringToFront()
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns the LeadIDs of ticked rows. When none are ticked it falls back to the grid's current
    ''' row, so a successful call always returns at least one ID. With an empty view there is no
    ''' current row, and reading cm.Current throws.
    ''' </summary>
    Private Function GetSelected() As Integer()
        Try

            ' ToTable copies the view in its LeadReference sort order, and the IDs below follow
            ' that order.
            Dim drTempSearch As DataRow() = Me.mdsSearchData.Tables(0).DefaultView.ToTable.Select("bSelect = 1 ")
            Dim k As Integer
            If drTempSearch.Length = 0 Then
                Dim I(0) As Integer

                Dim cm As CurrencyManager = DirectCast(Me.BindingContext(Me.dvSearchData), CurrencyManager)
                Dim lID As Integer = CType(DirectCast(cm.Current, DataRowView)("LeadID"), Integer)
                I(0) = lID
                Return I
            Else
                Dim I(drTempSearch.Length - 1) As Integer

                For Each dr As DataRow In drTempSearch
                    I(k) = dr("LeadID")
                    k += 1
                Next

                Return I
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Mirrors GetSelected but returns LeadReference. Both functions use the same filter over the
    ''' same sorted view, so their arrays stay index-aligned.
    ''' </summary>
    Private Function GetSelectedInvoiceReference() As String()
        Try

            Dim drTempSearch As DataRow() = Me.mdsSearchData.Tables(0).DefaultView.ToTable.Select("bSelect = 1 ")
            Dim k As Integer
            If drTempSearch.Length = 0 Then
                Dim I(0) As String

                Dim cm As CurrencyManager = DirectCast(Me.BindingContext(Me.dvSearchData), CurrencyManager)
                Dim sInvoiceReference As String = CType(DirectCast(cm.Current, DataRowView)("LeadReference"), String)
                I(0) = sInvoiceReference
                Return I
            Else
                Dim I(drTempSearch.Length - 1) As String

                For Each dr As DataRow In drTempSearch
                    I(k) = dr("LeadReference")
                    k += 1
                Next

                Return I
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Clears and re-adds every column on each call, so repeated searches never duplicate columns.
    ''' AutoGenerateColumns is off, so only these bound columns appear. Errors are shown here rather
    ''' than thrown, so Search carries on after a styling failure.
    ''' </summary>
    Private Sub CreateGridColumnStyle(ByVal CustomerType As Integer)
        Try
            GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            With dgvResults.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Lead Reference", "LeadReference", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Contact Name", "DisplayName", 140, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Company Name", "CompanyName", 140, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Address", "Address", 200, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Lead Verified", "bVerified", 60, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.BoolColumn))
                .Add(AddDataGridViewColumn("Lead Source", "LeadSource", 120, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Deleted Lead", "bDeleted", 60, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn))
                .Add(AddDataGridViewColumn("Suspected Duplicate", "bSuspectedDuplicate", 60, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn))

            End With

            ' Only index 0 gets the tick column at position 0 and the select-all and unselect
            ' links. With other types, selection falls back to the current row.
            If CustomerType = 0 Then
                dgvResults.Columns.Insert(0, AddDataGridViewColumn("", "bSelect", 45, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn))
                lblSelectAll.Visible = True
                lblUnSetelect.Visible = True
            Else
                lblSelectAll.Visible = False
                lblUnSetelect.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Try
            Search()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Without rows there is nothing to select. Otherwise the first selected ID is either handed to
    ''' a frmCustomerCall owner or used to choose between the corporate path and the frmLeads
    ''' dialog.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            If dgvResults.Rows.Count = 0 Then Exit Sub
            If GetSelected.Length > 0 Then
                ' Only the first selected ID is returned to the calling form, which is marked as a
                ' lead before the dialog closes with OK.
                If TypeOf SalestarOwner Is frmCustomerCall Then
                    iSelectedIDS = GetSelected()
                    CType(SalestarOwner, frmCustomerCall).ProspectTypeID = frmCustomerCall.ProspectType.Lead
                    CType(SalestarOwner, frmCustomerCall).CustomerLeadID(0) = iSelectedIDS(0)

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else

                    iSelectedIDS = GetSelected()
                    ' The first selected lead's customer type, fetched from the service, decides
                    ' the path for the whole selection. If the service returns no rows, nothing is
                    ' opened.
                    Dim dtLeadList As DataTable = Calritro.View.Common.Common.oWS.LeadDataList(iSelectedIDS(0), Calritro.View.Common.cSession.DealerCode).Tables("tblLead")
                    If dtLeadList.Rows.Count > 0 Then
                        If CInt(dtLeadList.Rows(0)("CustomerTypeID")) = CustomerType.CorporateCustomer Then
                            ' Corporate leads open through OpenB2BLeadFromWebApplication with just
                            ' the first ID.
                            OpenB2BLeadFromWebApplication(iSelectedIDS(0))
                        Else
                            ' Other leads open modally in frmLeads with every selected ID and its
                            ' matching reference. The form is disposed after it closes.
                            strSlectedLeadReferences = GetSelectedInvoiceReference()
                            Dim fMulti As New frmLeads
                            fMulti.LeadID = iSelectedIDS
                            fMulti.LeadReferences = strSlectedLeadReferences
                            fMulti.SalestarOwner = Me
                            fMulti.ShowDialog()
                            fMulti.Dispose()
                        End If

                    End If
                End If
            Else
                mCommon.MsgBox("Please select at least one lead to display.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSearchMode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnSearchMode.LinkClicked

        Try
            ' The state is kept in Tag, not Text, because Text holds the translated caption.
            If btnSearchMode.Tag = "Advanced >>" Then
                btnSearchMode.Text = TranslateText("<< Simple")
                btnSearchMode.Tag = "<< Simple"
                pnlAdvanced.Visible = True
                pnlSimple.Visible = False
                pnlAdvance.Visible = True
                GroupBox3.Visible = False
            Else
                btnSearchMode.Text = TranslateText("Advanced >>")
                btnSearchMode.Tag = "Advanced >>"
                pnlAdvanced.Visible = False
                pnlAdvance.Visible = False
                pnlSimple.Visible = True
                GroupBox3.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Starts in simple mode with the selection links disabled until a search returns rows. For a
    ''' frmMain owner the customer-type combo is refilled with two entries. Columns are built so the
    ''' grid shows headers before the first search.
    ''' </summary>
    Private Sub frmLeadSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnSearchMode.Text = TranslateText("Advanced >>")
            btnSearchMode.Tag = "Advanced >>"
            pnlAdvanced.Visible = False
            pnlSearchCriteria.Height = (pnlGeneral.Height + 10)
            lblSelectAll.Enabled = False
            lblUnSetelect.Enabled = False

            If TypeOf SalestarOwner Is frmMain Then
                cboCustomerType.Items.Clear()
                cboCustomerType.Items.Insert(0, "Personal")
                cboCustomerType.Items.Insert(1, "Corporate")
                cboCustomerType.SelectedIndex = 0
            Else
                cboCustomerType.SelectedIndex = 0
            End If

            ' Lead sources are fetched only while the combo is still empty.
            If cmbLeadSource.Items.Count <= 0 Then
                LoadLeadSource()
            End If

            CreateGridColumnStyle(cboCustomerType.SelectedIndex)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes True through the grid cells into the bound view rows, then commits the dataset so
    ''' GetSelected's copy sees every row ticked. The bSelect cell exists only for customer type
    ''' index 0, which is also the only case where this link is visible.
    ''' </summary>
    Private Sub lblSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSelectAll.LinkClicked
        Try
            If dgvResults.DataSource Is Nothing Then Exit Sub
            If dgvResults.RowCount = 0 Then Exit Sub
            For Each r As DataGridViewRow In dgvResults.Rows
                r.Cells("bSelect").Value = True
            Next
            mdsSearchData.AcceptChanges()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same as select-all but writes False, so GetSelected falls back to the current row.
    ''' </summary>
    Private Sub lblUnSetelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblUnSetelect.LinkClicked
        Try

            If dgvResults.DataSource Is Nothing Then Exit Sub
            If dgvResults.RowCount = 0 Then Exit Sub
            For Each r As DataGridViewRow In dgvResults.Rows
                r.Cells("bSelect").Value = False
            Next
            mdsSearchData.AcceptChanges()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepends a row with ID 0 and a translated "&lt;&lt;Not Set&gt;&gt;" caption, which Search
    ''' treats as no filter. If the service returns Nothing, the combo is left empty.
    ''' </summary>
    Private Sub LoadLeadSource()
        Dim ds As DataSet = Calritro.View.Common.Common.oWS.LeadSourceList(0, Calritro.View.Common.cSession.DealerCode)

        If ds Is Nothing Then Exit Sub

        Dim drAll As DataRow
        drAll = ds.Tables("tblLeadSource").NewRow
        drAll("LeadSourceID") = 0
        drAll("Name") = TranslateText("<<Not Set>>")
        ds.Tables("tblLeadSource").Rows.InsertAt(drAll, 0)
        cmbLeadSource.DataSource = ds.Tables("tblLeadSource")
        cmbLeadSource.DisplayMember = "Name"
        cmbLeadSource.ValueMember = "LeadSourceID"
        cmbLeadSource.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Opens a non-modal frmLeads for a new personal customer, with this form as its owner.
    ''' </summary>
    Private Sub tsSplitbtnNew_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSplitbtnNew.ButtonClick, tsmiNewSale.Click
        Try

            Dim frm As frmLeads = New frmLeads
            frm.CustomerType = CustomerType.PersonalCustomer
            frm.SalestarOwner = Me
            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub tsmiOpenSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpenSale.Click
        Try
            ' Passes 0 instead of a selected lead's ID.
            OpenB2BLeadFromWebApplication(0)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the search with the current criteria and bShowAll set to True, which the service
    ''' receives after a search reported more matches than it displayed.
    ''' </summary>
    Private Sub lblUnShowAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblUnShowAll.LinkClicked
        Try
            Search(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
