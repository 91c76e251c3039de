' Backs the self-bill screen by reading company, site and VAT values from the session caches,
' loading lookup lists, letting the user tick dealers in the results grid, and previewing their
' commission statements. On load, CreateGridColumnStyle, GetVatDetails and LoadAndBindLookup run
' in that order. The preview buttons then fill mdsInvoicePeriod and lock the search criteria. Grid
' and checkbox handlers write 1 or 0 into the SelectDealer column of tblSelfBillList and call
' CalculateTotals. The details preview sends the selected DealerIDs to the web service and prints
' the decompressed result. Option Compare Text makes the string comparisons here, such as the grid
' column-name checks, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmSelfBill
    Inherits callarel.frmBase

    ''' <summary>
    ''' Fills the three ByRef strings from the first row of the first table in cSession.CompanyData,
    ''' mapping DBNull to an empty string. With no rows, all three become empty. If an exception
    ''' occurs, a message box is shown and the arguments keep whatever the caller passed in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Dim dsCompanyData As DataSet
        Dim drCompanyData As DataRow
        Try
            dsCompanyData = cSession.CompanyData
            If dsCompanyData.Tables(0).Rows.Count > 0 Then
                drCompanyData = dsCompanyData.Tables(0).Rows(0)
                ' IIf is a function, so both branches are evaluated before one is chosen; the
                ' chosen Object is converted to String on assignment.
                CompanyName = IIf(IsDBNull(drCompanyData("TradingName")) = True, "", drCompanyData("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompanyData("FullAddress")) = True, "", drCompanyData("FullAddress"))
                Registration = IIf(IsDBNull(drCompanyData("RegisteredName")) = True, "", drCompanyData("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the logged-in site in the cached site list and returns its address lines. If
    ''' SiteList is Nothing, SiteAddress is left as the caller passed it.
    ''' </summary>
    Private Sub GetSiteDetails(ByRef SiteAddress As String)
        Dim dsSiteData As DataSet
        Dim drSiteData() As DataRow
        Try
            dsSiteData = cSession.SiteList
            If dsSiteData Is Nothing = False Then
                If dsSiteData.Tables(0).Rows.Count > 0 Then
                    ' The filter is built by concatenation, so a site ID of 5 gives the expression
                    ' "SiteID =5". If no row matches, indexing drSiteData(0) throws and the Catch
                    ' reports it in a message box.
                    drSiteData = dsSiteData.Tables(0).Select("SiteID =" & cSession.LogedInSiteID)
                    SiteAddress = IIf(IsDBNull(drSiteData(0).Item("SiteAddressLines")) = True, "", drSiteData(0).Item("SiteAddressLines"))
                Else
                    SiteAddress = ""
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as GetComapnyDetails except that the address comes from the FullAddressLines column
    ''' instead of FullAddress.
    ''' </summary>
    Private Sub GetComapnyDetailsForFooter(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Dim dsCompanyData As DataSet
        Dim drCompanyData As DataRow
        Try
            dsCompanyData = cSession.CompanyData
            If dsCompanyData.Tables(0).Rows.Count > 0 Then
                drCompanyData = dsCompanyData.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(drCompanyData("TradingName")) = True, "", drCompanyData("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompanyData("FullAddressLines")) = True, "", drCompanyData("FullAddressLines"))
                Registration = IIf(IsDBNull(drCompanyData("RegisteredName")) = True, "", drCompanyData("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the form-level VatPer from the tblSystemSetting row whose SystemSettingID is 16, using
    ''' 0 when its Value is DBNull. If no such row exists, VatPer keeps its previous value.
    ''' </summary>
    Private Sub GetVatDetails()
        Dim dsLookup As DataSet
        Try
            Dim DrSysParam() As DataRow
            DrSysParam = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")
            If DrSysParam.Length > 0 Then
                Dim drparam As DataRow = DrSysParam(0)
                VatPer = IIf(IsDBNull(drparam("Value")) = True, 0, drparam("Value"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a report printer is available; otherwise offers to open the system
    ''' settings dialog. If the user answers No, or the call fails (the message and stack trace are
    ''' shown), the function returns False, the VB default for Boolean.
    ''' </summary>
    Private Function CheckSysPrinters() As Boolean
        Dim objSystem As frmSystem
        Try
            '/// check if there is system printer
            If IsPrinter(Printers.ReportPrinter) = True Then
                Return True
            Else
                ' /// if not printer, check if user can set up now
                If MsgBox("Do you want to setup report printer now, to continue printing.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                    objSystem = New frmSystem
                    objSystem.CalritroOwner = Me
                    objSystem.StartPosition = FormStartPosition.CenterParent
                    objSystem.ShowDialog()
                    objSystem.Dispose()
                    ' After the dialog closes, success is judged only by the session's
                    ' ReportPrinter holding a non-blank name; IsPrinter is not called again.
                    If cSession.ReportPrinter Is Nothing = False AndAlso cSession.ReportPrinter.Trim <> "" Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Gives 0 for a missing list and the element count otherwise, so callers can size arrays
    ''' without a null check.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of Calritro.View.Common.wsReference.ReferenceData)) As Integer
        Try
            Dim iC As Integer

            If value Is Nothing Then
                iC = 0
            Else
                iC = value.Count
            End If

            Return iC

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Requests both reference types, then reads them from the cSession.ReferenceData dictionary.
    ''' TryGetValue leaves value or valuePL as Nothing when a type is absent. Dealer categories are
    ''' bound to cmbDealerCategory with a "&lt;&lt;Not Set&gt;&gt;" entry first. Self-bill types go
    ''' into a new mdsLookup dataset, which replaces any previous one.
    ''' </summary>
    Private Sub LoadAndBindLookup()
        Dim ref() As Calritro.View.Common.wsReference.ReferenceData
        Dim refPL() As Calritro.View.Common.wsReference.ReferenceData
        Try
            Dim refTypes(1) As Calritro.View.Common.wsReference.ReferenceDataType
            refTypes(0) = Calritro.View.Common.wsReference.ReferenceDataType.DealerCategory
            refTypes(1) = Calritro.View.Common.wsReference.ReferenceDataType.SelfBillCollection

            Common.GetReferenceData(refTypes) '/// retrieve lookup - reference data
            Dim value As List(Of Calritro.View.Common.wsReference.ReferenceData)
            Dim valuePL As List(Of Calritro.View.Common.wsReference.ReferenceData)
            value = Nothing
            valuePL = Nothing
            cSession.ReferenceData.TryGetValue(Calritro.View.Common.wsReference.ReferenceDataType.DealerCategory, value)
            cSession.ReferenceData.TryGetValue(Calritro.View.Common.wsReference.ReferenceDataType.SelfBillCollection, valuePL)
            Dim iCount As Integer = CheckNullAndReturnArraySize(value)
            ' ReDim takes an upper bound, so iCount categories give iCount + 1 slots. For example,
            ' 3 categories give indices 0 to 3, leaving index 0 free for the Not Set entry.
            ReDim ref(iCount)
            Dim iCountPL As Integer = CheckNullAndReturnArraySize(valuePL)
            ReDim refPL(iCountPL)
            Dim refNotSet As New Calritro.View.Common.wsReference.ReferenceData
            Dim refNotSetPL As New Calritro.View.Common.wsReference.ReferenceData

            refNotSet.ID = 0
            refNotSet.Name = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            refNotSet.DataType = Calritro.View.Common.wsReference.ReferenceDataType.DealerCategory

            ' Copies the list into indices 1 onward. With no categories, ref has only index 0,
            ' holding the Not Set entry.
            If value Is Nothing = False Then
                '/// resize the array -> to avoid null reference at index 0
                value.CopyTo(0, ref, 1, value.Count)
            End If

            '/// add empty data at index 0, when loading data from reference data dictionary
            ref.SetValue(refNotSet, 0)

            ' With ID as the ValueMember, a SelectedValue of 0 means no category was chosen.
            Me.cmbDealerCategory.DataSource = ref
            Me.cmbDealerCategory.DisplayMember = "Name"
            Me.cmbDealerCategory.ValueMember = "ID"

            Dim dtSelfBillType As New DataTable("tblSelfBillType")
            dtSelfBillType.Columns.Add(New DataColumn("SelfBillTypeID", Type.GetType("System.Int32")))
            dtSelfBillType.Columns.Add(New DataColumn("Name", Type.GetType("System.String")))

            ' If no SelfBillCollection data was cached, valuePL is Nothing and this loop is skipped.
            ' The rest of the method still runs, with an empty self-bill type table.
            If valuePL Is Nothing = False Then
                For Each refdata As Calritro.View.Common.wsReference.ReferenceData In valuePL
                    Dim drCollection As DataRow = dtSelfBillType.NewRow
                    drCollection("SelfBillTypeID") = refdata.ID
                    drCollection("Name") = refdata.Name
                    dtSelfBillType.Rows.Add(drCollection)
                Next
            End If

            ' Merging the table into a fresh DataSet discards any lookups loaded earlier.
            mdsLookup = New DataSet
            mdsLookup.Merge(dtSelfBillType)

            ' Caches the logged-in site's VAT registration number in a form field.
            mSiteVATNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces mdsLookup with the self-bill type list the web service returns for the session's
    ''' dealer code.
    ''' </summary>
    Private Sub ListSelfBillType()
        Try
            mdsLookup = New DataSet
            mdsLookup.Merge(Common.oWS.SelfBillTypeList(cSession.DealerCode))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The grid column styles are built before lookups are bound, and VatPer is read before
    ''' anything needs it. The commission statement group starts disabled.
    ''' </summary>
    Private Sub frmSelfBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Label6.Text = Calritro.View.Common.mCommon.TranslateText("Total", "") & " " & sVATText & " :"
            CreateGridColumnStyle()
            GetVatDetails()
            LoadAndBindLookup()
            dtpCutOffDate.Value = Date.Now
            grCommissionStatment.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only swaps the caption. Marking the rows happens in chkSelect_Click, which reads Checked
    ''' after it has changed.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Try
            If chkSelect.Checked = False Then
                chkSelect.Text = "Select All"
            Else
                chkSelect.Text = "Deselect All"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the free-text editor for the dealer in the current row of dvSearchData, passing
    ''' mdsInvoicePeriod along. A DealerID of 0 is treated as no dealer.
    ''' </summary>
    Private Sub btnAddFreeText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFreeText.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub

            Dim myCurrencyManager As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
            Dim dealerid As Integer = Val(CType(myCurrencyManager.Current, DataRowView)("DealerID"))
            If dealerid = 0 Then
                Exit Sub
            End If
            Dim objSBFT As New frmSelfBillFreeTextEdit(dealerid, mdsInvoicePeriod)
            objSBFT.CalritroOwner = Me
            objSBFT.StartPosition = FormStartPosition.CenterParent
            objSBFT.ShowDialog()
            objSBFT.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the invoice list for the period, then locks the criteria so they cannot change until
    ''' Discard re-enables them.
    ''' </summary>
    Private Sub btnPrivireSelfBills_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrivireSelfBills.Click
        Try
            GetInvoiceListForPriod()
            EnableSearchCriteria(False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles every search-criteria control together. The preview and finish buttons are not
    ''' affected.
    ''' </summary>
    Private Sub EnableSearchCriteria(ByVal bstatus As Boolean)
        dtpCutOffDate.Enabled = bstatus
        chkIgnoreDate.Enabled = bstatus
        chkFreetextOnly.Enabled = bstatus
        cmbDealerCategory.Enabled = bstatus
        txtSelectedDealers.Enabled = bstatus
        btnDealer.Enabled = bstatus
        btnClear.Enabled = bstatus
    End Sub
    ''' <summary>
    ''' Sets SelectDealer on every row of tblSelfBillList, not only the rows shown in the grid,
    ''' while counting them in i. For example, 12 rows with the box ticked give "12 Dealers Listed /
    ''' 12 Selected". Totals are then recalculated.
    ''' </summary>
    Private Sub chkSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            Dim i As Integer
            Dim rowList As DataRow

            For Each rowList In mdsInvoicePeriod.Tables("tblSelfBillList").Rows
                If chkSelect.Checked = False Then
                    rowList.Item("SelectDealer") = 0
                Else
                    rowList.Item("SelectDealer") = 1
                End If
                i = i + 1
            Next rowList

            If chkSelect.Checked = True Then
                lblMsg.Text = i & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed", "") & " / " & i & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
            Else
                lblMsg.Text = i & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed / 0 Selected", "")
            End If

            CalculateTotals()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Criteria are re-enabled even when the grid is empty; Clear runs only when there are rows. In
    ''' free-text-only mode, the preview controls are restored and the free-text option is unticked.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            EnableSearchCriteria(True)
            If dgvResults.RowCount = 0 Then Exit Sub
            Clear()
            If chkFreetextOnly.Checked = True Then
                btnPrivireSelfBills.Enabled = True
                dtpCutOffDate.Enabled = True
                chkIgnoreDate.Enabled = True
                btnPrivireSelfBills.Enabled = True
                btnPreview.Enabled = True
                chkSelect.Visible = True
                lblMsg.Visible = True
                chkFreetextOnly.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the OrganisationName cell opens the current dealer in a read-only frmDealer dialog.
    ''' Afterwards, for any column, the matching tblSelfBillList row is found by DealerID. If no row
    ''' matches, the (0) index throws and the Catch reports it.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            If dgvResults.Columns(e.ColumnIndex).Name = "OrganisationName" Then
                If dgvResults.RowCount = 0 Then Exit Sub
                Dim myCurrencyManager As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
                Dim intDealerId As Integer = Val(CType(myCurrencyManager.Current, DataRowView)("DealerID"))
                If intDealerId = 0 Then
                    Exit Sub
                End If
                Dim [readOnly] As Boolean = True
                Dim objdlr As New frmDealer(intDealerId, [readOnly])

                ' [readOnly] is set to True just above, so this branch always shows the dialog.
                If [readOnly] Then
                    objdlr.DealerID = intDealerId
                    objdlr.CalritroOwner = Me
                    objdlr.StartPosition = FormStartPosition.CenterParent
                    objdlr.ShowDialog()
                End If
                objdlr.Dispose()
            End If

            Dim myCurrencyManagerCheck As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
            Dim intID As Integer = Val(CType(myCurrencyManagerCheck.Current, DataRowView)("DealerID"))
            Dim drSelfBillList As DataRow = mdsInvoicePeriod.Tables("tblSelfBillList").Select("DealerID=" & intID)(0)

            If dgvResults.Columns(e.ColumnIndex).Name = "SelectDealer" Then
                ' EditedFormattedValue gives the checkbox state the user just clicked, before it
                ' is committed to the bound row. The code reads cell 0, so the select checkbox is
                ' expected to be the first column.
                Dim selcetDealer As Boolean = CBool(dgvResults.Rows(e.RowIndex).Cells(0).EditedFormattedValue)
                If selcetDealer = True Then
                    drSelfBillList.Item("SelectDealer") = 1
                Else
                    drSelfBillList.Item("SelectDealer") = 0
                End If
                CalculateTotals()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValidated
        ' IsDatabind keeps totals from being recalculated before the grid is bound.
        If IsDatabind = False Then Exit Sub
        CalculateTotals()
    End Sub

    Private Sub dgvResults_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.SelectionChanged
        Try
            If IsDatabind = False Then Exit Sub
            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing on an empty grid; otherwise hands off to Saveold.
    ''' </summary>
    Private Sub btnFineshSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFineshSend.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            Saveold()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The printer check runs first, so the user may be prompted even when the grid is empty. In
    ''' free-text-only mode, the period date is set to 1 January 1900 before the request.
    ''' </summary>
    Private Sub btnPreviewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            If CheckSysPrinters() = False Then Exit Sub
            If dgvResults.RowCount = 0 Then Exit Sub
            If chkFreetextOnly.Checked = True Then PriodDate = New DateTime(1900, 1, 1)

            Dim mdsInvoiceList As New DataSet
            Dim oDs As DataSet
            Dim decArray As Byte()
            Dim strDealer As String = ""
            Dim r As DataRow

            ' Builds a comma list of the selected dealers, for example IDs 4 and 9 give "4,9,".
            ' Mid then drops the trailing comma before the call. With nothing selected, the method
            ' exits without calling the service.
            Dim drSelectDealer() As DataRow = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")
            Dim s As Integer
            For s = 0 To drSelectDealer.Length - 1
                r = drSelectDealer(s)
                strDealer = strDealer & r("DealerID") & ","
            Next

            If strDealer.Trim.Length = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            ' The date is sent as text with 23:59:59 appended, so the whole cut-off day is
            ' included. The service returns a compressed byte array, which DecompressDataSet turns
            ' back into a DataSet for the details report.
            decArray = Common.oWS.SelfBillCommissionStatmentDetails(cSession.DealerCode, Format(PriodDate, "dd/MMM/yyyy") & " 23:59:59", chkIgnoreDate.Checked, _
                                                        Mid(strDealer, 1, Len(strDealer) - 1), True, False, False)

            oDs = mCommon.DecompressDataSet(decArray, 0)
            PrintReport(oDs, ReportOption.Details)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Restores the cursor on failure too, since the normal reset after printing is
            ' skipped.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
