' Sets up the site form's grids and drop-downs from web-service data, and resets its fields.
' BindData_Location stores the site's location DataSet in mdsSiteLocation, and ListLocation later
' copies filtered rows from it into the location combos, so it must run after BindData_Location.
' The lookup loaders fill the combos that ClearScreen resets by index or value, so they must run
' before ClearScreen. Every method catches its own exceptions and shows the message in a box, so a
' failure stops that method's remaining steps. Option Compare Text makes string comparisons with =
' and <> in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSiteSetup
    Inherits callarel.frmBase

#Region "Control Behavior"


    ''' <summary>
    ''' Builds the channel grid's three fixed columns. Call it before BindData_Channel so
    ''' AutoGenerateColumns is already False when the view is bound, or the grid would add its own
    ''' columns for every table field.
    ''' </summary>
    Private Sub CreateGridColumnStyle_Channel()
        Try

            ' Define the table style associated with the data view.

            mCommon.GridStyling(dgvChannelResults)

            ' These add and delete settings only take effect when the bound view also allows them;
            ' BindData_Channel turns AllowNew and AllowDelete off, so users can only edit existing
            ' channel rows.
            dgvChannelResults.AllowUserToAddRows = True
            dgvChannelResults.AllowUserToDeleteRows = True

            dgvChannelResults.AutoGenerateColumns = False
            dgvChannelResults.MultiSelect = False
            dgvChannelResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvChannelResults.AllowUserToResizeColumns = True

            dgvChannelResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Create the columns
            With dgvChannelResults.Columns
                ' Clearing first lets this run more than once without duplicating columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("ChannelID", "ChannelID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Channel", "Name", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Active", "bActive", 50, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            ' ChannelID stays in the grid so each row keeps its key, but it is hidden from the
            ' user. The lookup uses the name given as the first argument when the column was
            ' added.
            dgvChannelResults.Columns.Item("ChannelID").Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the site's locations from the service for iSiteID and the session's dealer code, and
    ''' binds the location grid to an editable view of tblLocation.
    ''' </summary>
    Private Sub BindData_Location()

        Dim mdvLocationResults As DataView

        Try

            ' Keeps the whole DataSet in the form field, not just the view, because ListLocation
            ' later reads tblLocation from it to fill the location combos.
            mdsSiteLocation = oWS.SiteLocationList(iSiteID, cSession.DealerCode)
            mdvLocationResults = mdsSiteLocation.Tables("tblLocation").DefaultView
            With mdvLocationResults
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With

            ' Setting the source to Nothing first makes the grid drop its old binding and rebuild
            ' from the new view, even when the new view has the same shape.
            dgvLocationResults.DataSource = Nothing
            dgvLocationResults.DataSource = mdvLocationResults

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the site's channels into dvSiteChannel and binds the channel grid to it. The view
    ''' allows edits only, so rows cannot be added or removed from the grid.
    ''' </summary>
    Private Sub BindData_Channel()
        Try
            mdsSiteChannel = oWS.SiteChannelList(iSiteID, 0, cSession.DealerCode)

            dvSiteChannel = mdsSiteChannel.Tables("tblSiteChannel").DefaultView
            With dvSiteChannel
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = True
            End With

            dgvChannelResults.DataSource = Nothing
            dgvChannelResults.DataSource = dvSiteChannel

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the latest license for SiteId in lblLicenseState. An empty result reads as not valid;
    ''' otherwise the first row's BTrial flag picks the trial or full wording, with ExpiryDate in
    ''' long date format.
    ''' </summary>
    Private Sub LoadLicenseState(ByVal SiteId As Integer)
        Try
            Dim dsresult As DataSet
            Try

                dsresult = oWS.LatestLisenceInfo(SiteId, cSession.DealerCode)
                ' The label is blanked before the checks, so if the service call throws, the old
                ' site's license text is not left showing.
                lblLicenseState.Text = ""
                If dsresult.Tables(0).Rows.Count = 0 Then
                    lblLicenseState.Text = "License not valid"
                Else
                    ' Only the first row is read, so when the result has several rows the
                    ' service's row order decides which license is shown.
                    If dsresult.Tables(0).Rows(0).Item("BTrial") = True Then
                        lblLicenseState.Text = "Trial license, valid untill " & FormatDateTime(dsresult.Tables(0).Rows(0).Item("ExpiryDate"), DateFormat.LongDate)
                    Else
                        lblLicenseState.Text = "License, valid untill " & FormatDateTime(dsresult.Tables(0).Rows(0).Item("ExpiryDate"), DateFormat.LongDate)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            ' The Finally block runs on success or error, keeping the button next to the label's
            ' current width; for example, a width of 200 puts the button's Left at 323.
            btnLicense.Left = 123 + lblLicenseState.Width
        End Try
    End Sub

    ''' <summary>
    ''' Fills the location combos from mdsSiteLocation, with a different filter for each purpose.
    ''' Each combo gets its own cloned table: Clone copies the columns but no rows, so each copy
    ''' starts empty. The placeholder row is inserted first, then matching rows are imported after
    ''' it.
    ''' </summary>
    Private Sub ListLocation()
        Try

            Dim mdvSaleLocation As DataTable = New DataTable
            Dim mdvSaleReturnLocation As DataTable = New DataTable
            Dim mdvGRNLocation As DataTable = New DataTable
            Dim mdvGRNReturnLocation As DataTable = New DataTable
            Dim mdvRepairLocation As DataTable = New DataTable
            Dim mdvLoanLocation As DataTable = New DataTable
            Dim mdvRentalLocation As DataTable = New DataTable

            ' Separate tables keep the combos independent. If they all shared one list, they would
            ' share a currency manager, and picking an item in one combo would change the others.
            mdvSaleLocation = mdsSiteLocation.Tables(0).Clone
            mdvSaleReturnLocation = mdsSiteLocation.Tables(0).Clone
            mdvGRNLocation = mdsSiteLocation.Tables(0).Clone
            mdvGRNReturnLocation = mdsSiteLocation.Tables(0).Clone
            mdvRepairLocation = mdsSiteLocation.Tables(0).Clone
            mdvLoanLocation = mdsSiteLocation.Tables(0).Clone
            mdvRentalLocation = mdsSiteLocation.Tables(0).Clone

            ' Every list starts with a placeholder at index 0 with LocationID 0 and the name
            ' <<N/A>>, so each combo has a no-location choice even when the filter matches
            ' nothing.
            Dim newRow As DataRow = mdvSaleLocation.NewRow
            newRow("LocationID") = 0
            newRow("Name") = "<<N/A>>"
            mdvSaleLocation.Rows.InsertAt(newRow, 0)

            Dim rows() As DataRow
            ' Select returns an array of matching rows that may be empty. ImportRow then copies
            ' each row with its values into the clone, leaving the source table unchanged.
            rows = mdsSiteLocation.Tables("tblLocation").Select("isAvailableForSale=True And isActive=True")

            Dim dr As DataRow
            For Each dr In rows
                mdvSaleLocation.ImportRow(dr)
            Next
            With Me.cmbSaleLocation
                .DataSource = mdvSaleLocation.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            rows = Nothing


            newRow = mdvSaleReturnLocation.NewRow
            newRow("LocationID") = 0
            newRow("Name") = "<<N/A>>"
            mdvSaleReturnLocation.Rows.InsertAt(newRow, 0)
            ' Return locations are those flagged as the default return and active. When several
            ' locations carry the flag, all of them are listed after the placeholder.
            rows = mdsSiteLocation.Tables("tblLocation").Select("isDefaultReturn=True And isActive=True")

            For Each dr In rows
                mdvSaleReturnLocation.ImportRow(dr)
            Next
            With Me.cmbSaleReturnLocation
                .DataSource = mdvSaleReturnLocation.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            rows = Nothing

            newRow = mdvGRNLocation.NewRow
            newRow("LocationID") = 0
            newRow("Name") = "<<N/A>>"
            mdvGRNLocation.Rows.InsertAt(newRow, 0)
            ' Goods receiving has no purpose flag and lists every active location. The goods
            ' return combo below uses the same filter.
            rows = mdsSiteLocation.Tables("tblLocation").Select("isActive=True")

            For Each dr In rows
                mdvGRNLocation.ImportRow(dr)
            Next
            rows = Nothing
            With Me.cmbGRNReceiveLocation
                .DataSource = mdvGRNLocation.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            rows = Nothing
            newRow = mdvGRNReturnLocation.NewRow
            newRow("LocationID") = 0
            newRow("Name") = "<<N/A>>"
            mdvGRNReturnLocation.Rows.InsertAt(newRow, 0)
            rows = mdsSiteLocation.Tables("tblLocation").Select("isActive=True")

            For Each dr In rows
                mdvGRNReturnLocation.ImportRow(dr)
            Next
            rows = Nothing
            With Me.cmbGRNReturnLocation
                .DataSource = mdvGRNReturnLocation.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            rows = Nothing

            newRow = mdvRentalLocation.NewRow
            newRow("LocationID") = 0
            newRow("Name") = "<<N/A>>"
            mdvRentalLocation.Rows.InsertAt(newRow, 0)
            ' Rental lists only active locations that are not for sale, not the default return,
            ' and not mobile. A location with any of those flags set is left out.
            rows = mdsSiteLocation.Tables("tblLocation").Select("isAvailableForSale=False And isDefaultReturn=False And isMobileLocation=False And isActive=True")

            For Each dr In rows
                mdvRentalLocation.ImportRow(dr)
            Next
            With Me.cmbRentalLocation
                .DataSource = mdvRentalLocation.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            rows = Nothing

            ' The company's defect management setting decides whether the repair combo, its label
            ' and the loan panel are shown and filled. If the setting is off or null, this code
            ' leaves those controls unchanged.
            Dim blnDefectItemManagement As Boolean = False
            'Related to Item Defect Management
            If cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bDefectItemManagement").ToString <> DBNull.Value.ToString Then
                blnDefectItemManagement = CType(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bDefectItemManagement"), Boolean)
                If blnDefectItemManagement = True Then
                    Me.cmbRepairLocation.Visible = True
                    Me.lblRepair.Visible = True
                    Me.pnlLoanLocation.Visible = True
                    newRow = mdvRepairLocation.NewRow
                    newRow("LocationID") = 0
                    newRow("Name") = "<<N/A>>"
                    mdvRepairLocation.Rows.InsertAt(newRow, 0)
                    rows = mdsSiteLocation.Tables("tblLocation").Select("isActive=True")

                    For Each dr In rows
                        mdvRepairLocation.ImportRow(dr)
                    Next
                    rows = Nothing
                    With Me.cmbRepairLocation
                        .DataSource = mdvRepairLocation.DefaultView
                        .DisplayMember = "Name"
                        .ValueMember = "LocationID"
                    End With
                    rows = Nothing
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every input on the form to its default for a new site, then reloads the channel and
    ''' location grids for the current iSiteID.
    ''' </summary>
    Private Sub ClearScreen()
        Try

            txtSiteName.Text = ""
            txtDescription.Text = ""
            txtSiteCode.Text = ""
            txtAccountsCode.Text = ""
            txtExternalDescription.Text = ""
            ' Index 0 needs the lookups to be loaded already. On an empty combo this assignment
            ' throws, and the Catch then skips every later reset in this method.
            cmbSiteType.SelectedIndex = 0
            cmbSiteCategory.SelectedIndex = 0
            cmbRegion.SelectedIndex = 0
            cmbClockInMethod.SelectedIndex = 0
            txtMargin.Text = "0"
            chkActive.Checked = True
            chkShift.Checked = True
            lblLicenseState.Text = ""

            UcAddressPanel1.txtPostCode.Text = ""
            UcAddressPanel1.txtAddressLine1.Text = ""
            UcAddressPanel1.txtAddressLine2.Text = ""
            UcAddressPanel1.txtAddressLine3.Text = ""
            UcAddressPanel1.txtAddressLine4.Text = ""
            UcAddressPanel1.txtAddressLine5.Text = ""
            UcAddressPanel1.txtCity.Text = ""
            txtPhone.Text = ""
            txtAlternatePhone.Text = ""
            txtEmail.Text = ""
            txtFax.Text = ""
            txtGenericSiteCode.Text = ""
            txtVatRegNo.Text = ""
            txtFirewallIPAddress.Text = ""
            txtSquareFoot.Text = "0"
            chkStockTakeMandetory.Checked = False
            txtWeb.Text = ""
            txtNameOnInvoice.Text = ""
            ' The grids are reloaded from the service, not just cleared, so they show whatever the
            ' service returns for the current iSiteID.
            BindData_Channel()
            BindData_Location()
            ' Value 0 matches the << None >> row that LoadContactTabLookup adds to the premises
            ' type list, so that method must have run first.
            UcAddressPanel1.cboAddressType.SelectedValue = 0 'set default

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the site type, category, region and clock-in method combos, each to its own table from
    ''' the service. Reusing mdtLookUp does not affect a combo that is already bound, because each
    ''' combo keeps its own reference.
    ''' </summary>
    Private Sub LoadGeneralTabLookup()
        Dim mdtLookUp As DataTable
        Try
            'site type
            mdtLookUp = oWS.SiteType(cSession.DealerCode).Tables(0)
            With Me.cmbSiteType
                .DataSource = mdtLookUp
                .DisplayMember = "SiteTypeName"
                .ValueMember = "SiteTypeID"
            End With
            mdtLookUp = Nothing

            'site category
            mdtLookUp = oWS.SiteCategoryList(cSession.DealerCode).Tables(0)
            With Me.cmbSiteCategory
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "SiteCategoryID"
            End With
            mdtLookUp = Nothing

            'Region
            mdtLookUp = oWS.RegionList(-1, cSession.DealerCode).Tables(0)
            With Me.cmbRegion
                .DataSource = mdtLookUp
                .DisplayMember = "RegionName"
                .ValueMember = "RegionID"
            End With


            'Clock in method list
            mdtLookUp = oWS.ClockInMethodList(0, cSession.DealerCode).Tables(0)
            With Me.cmbClockInMethod
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "ClockInMethodID"
            End With
            mdtLookUp = Nothing


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the address panel's country and premises type combos. The premises list gets an extra
    ''' row with ID 0 and the translated label &lt;&lt; None &gt;&gt; before binding.
    ''' </summary>
    Private Sub LoadContactTabLookup()
        Dim mdtLookUp As DataTable
        Dim mdsLookupData As DataSet
        Dim newrow As DataRow

        Try
            mdtLookUp = oWS.CountryList(cSession.DealerCode).Tables(0)
            With Me.UcAddressPanel1.cboCountry
                ' The display and value members are set before DataSource, so the combo binds once
                ' with the right columns already set.
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = mdtLookUp
            End With


            mdtLookUp = Nothing

            mdsLookupData = oWS.ListPremisesType(0, cSession.DealerCode)

            newrow = mdsLookupData.Tables("tblPremisesType").NewRow
            newrow("PremisesTypeID") = 0
            newrow("Name") = mCommon.TranslateText("<< None >>", "")
            ' Rows.Add appends the none row at the end of the list. Selection then relies on
            ' SelectedValue 0, not on position.
            mdsLookupData.Tables("tblPremisesType").Rows.Add(newrow)

            With Me.UcAddressPanel1.cboAddressType
                .DisplayMember = "Name"
                .ValueMember = "PremisesTypeID"
                .DataSource = mdsLookupData.Tables("tblPremisesType")
                .SelectedValue = 0
            End With

            mdsLookupData = Nothing
            newrow = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds five report format combos to one shared table, then shows or hides the invoice text
    ''' controls based on CheckTypeofInvoice.
    ''' </summary>
    Private Sub LoadAdvanceTabLookup()
        Dim mdtLookUp As DataTable
        Try
            mdtLookUp = oWS.ReportFormatList(cSession.DealerCode).Tables(0)
            With Me.cmbInvoiceFormat
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "ReportFormatID"
                ' Each combo gets its own BindingContext, so the five combos sharing mdtLookUp
                ' keep separate current positions; without it, choosing a format in one would
                ' change all five.
                .BindingContext = New BindingContext()
            End With

            With Me.cmbReceiptFormat
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "ReportFormatID"
                .BindingContext = New BindingContext()
            End With

            With Me.cmbDespatchNoteFormat
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "ReportFormatID"
                .BindingContext = New BindingContext()
            End With

            With Me.cmbEBusinessInvoiceFormat
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "ReportFormatID"
                .BindingContext = New BindingContext()
            End With

            With Me.cmbEBusinessDespatchNoteFormat
                .DataSource = mdtLookUp
                .DisplayMember = "Name"
                .ValueMember = "ReportFormatID"
                .BindingContext = New BindingContext()
            End With
            mdtLookUp = Nothing

            ' The four invoice text controls are always shown or hidden together, following the
            ' Boolean result of CheckTypeofInvoice for this argument.
            If Me.CheckTypeofInvoice(48) = True Then
                Me.chkTextToAppearOnInvoice.Visible = True
                Me.txtTextOnInvoice.Visible = True
                Me.lblTextOnInvoice.Visible = True
                Me.lblTextToAppearOnInvoice.Visible = True
            Else
                Me.chkTextToAppearOnInvoice.Visible = False
                Me.txtTextOnInvoice.Visible = False
                Me.lblTextOnInvoice.Visible = False
                Me.lblTextToAppearOnInvoice.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
End Class
