' Copies the site setup form's fields into the shared site dataset, sorts out the site's address
' rows and sends everything to the web service in one merged DataSet. It then saves changed report
' template choices in a second service call. mdsSite and mdsAddress are form-level state shared
' between methods. LoadAddress builds mdsAddress from mdsSite's address table only when it is
' Nothing, and Save sets it back to Nothing once the service returns a new mdsSite, so the next
' load rebuilds it from the saved data. LoadExternalServices fills dsExternalSupplier, which Save
' merges only if it has been loaded; ListPremisesType fills the address panel's premises combo.
Option Compare Text
Imports System.Windows.Forms
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Partial Public Class frmSiteSetup
    Inherits callarel.frmBase

#Region "Variable and class declaration"


#End Region

#Region "Controls"

#End Region

#Region "Private Sub Routines"
    ''' <summary>
    ''' Save runs top to bottom inside one Try, so any failure (a missing row, a bad conversion, a
    ''' service error) stops it and shows the exception message.
    ''' </summary>
    Private Sub Save()

        Try
            Me.Cursor = BusyMousePointer

            ' A new site has no row yet; adding a blank one lets every following Rows(0)
            ' assignment work.
            If mdsSite.Tables("tblSite").Rows.Count = 0 Then
                Dim drSite As DataRow
                drSite = mdsSite.Tables("tblSite").NewRow
                mdsSite.Tables("tblSite").Rows.Add(drSite)
            End If

            mdsSite.Tables("tblSite").Rows(0)("Name") = Trim(txtSiteName.Text)
            mdsSite.Tables("tblSite").Rows(0)("SiteCode") = Trim(txtSiteCode.Text)
            mdsSite.Tables("tblSite").Rows(0)("Description") = Trim(txtDescription.Text)
            ' An empty margin is stored as DBNull, and any other text is assigned as typed, so
            ' converting it is left to the column's type; SquareFoot below follows the same rule.
            mdsSite.Tables("tblSite").Rows(0)("MarginWarning") = IIf(Trim(txtMargin.Text) = "", DBNull.Value, txtMargin.Text)
            mdsSite.Tables("tblSite").Rows(0)("RegionID") = cmbRegion.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("SiteTypeID") = cmbSiteType.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("bIsActive") = chkActive.Checked
            mdsSite.Tables("tblSite").Rows(0)("bUseSiteLogoInDespatchDocuments") = chkViewSiteLogo.Checked
            mdsSite.Tables("tblSite").Rows(0)("BshiftNotUse") = chkShift.Checked
            mdsSite.Tables("tblSite").Rows(0)("AccountsCode") = Trim(txtAccountsCode.Text)
            mdsSite.Tables("tblSite").Rows(0)("ExternalDescription") = Trim(txtExternalDescription.Text)
            mdsSite.Tables("tblSite").Rows(0)("SiteCategoryID") = cmbSiteCategory.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("bRefreshDataAfterSale") = chkRefreshDataAfterSale.Checked
            mdsSite.Tables("tblSite").Rows(0)("bVirtualWarehouse") = chkbVirtualWarehouse.Checked

            mdsSite.Tables("tblSite").Rows(0)("ClockInMethodID") = cmbClockInMethod.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("bHeadOfficeSiteTransferOnly") = chkAllowHOTransfer.Checked
            mdsSite.Tables("tblSite").Rows(0)("GenericSiteCode") = Trim(txtGenericSiteCode.Text)
            mdsSite.Tables("tblSite").Rows(0)("VatRegNumber") = Trim(txtVatRegNo.Text)
            mdsSite.Tables("tblSite").Rows(0)("bStockTakeMandatory") = chkStockTakeMandetory.Checked
            mdsSite.Tables("tblSite").Rows(0)("TextonInvoice") = txtTextOnInvoice.Text.Trim
            mdsSite.Tables("tblSite").Rows(0)("bTextAppearOnInvoice") = chkTextToAppearOnInvoice.Checked
            mdsSite.Tables("tblSite").Rows(0)("bAnyLoanPhoneLocation") = chkAny.Checked
            mdsSite.Tables("tblSite").Rows(0)("bUseSiteDetailsonPO") = chkUseSiteDetailsOnPO.Checked


            ' After this call tblAddress must hold at least one row, or the Rows(0) lines below
            ' throw and the Catch reports it.
            SaveToAddressList()

            ' Row 0 is always stamped with object type 4, address type 1 and the inserting
            ' employee, even when it is an existing address.
            mdsAddress.Tables("tblAddress").Rows(0)("ObjectTypeID") = 4
            mdsAddress.Tables("tblAddress").Rows(0)("AddressTypeID") = 1
            mdsAddress.Tables("tblAddress").Rows(0)("InsertedEmployeeID") = LogedInEmployeeID

            ' A site with a single address always gets it as its default; a negative AddressID is
            ' treated as an unsaved row (insert stamp) and any other value as an existing row
            ' (update stamp).
            If mdsAddress.Tables("tblAddress").Rows.Count = 1 Then
                mdsAddress.Tables("tblAddress").Rows(0)("bDefault") = 1

                If mdsAddress.Tables("tblAddress").Rows(0)("AddressID") < 0 Then
                    mdsAddress.Tables("tblAddress").Rows(0)("InsertedEmployeeID") = LogedInEmployeeID
                Else
                    mdsAddress.Tables("tblAddress").Rows(0)("UpdatedEmployeeID") = LogedInEmployeeID
                End If

                mdsAddress.Tables("tblAddress").Rows(0)("ObjectTypeID") = 4
                mdsAddress.Tables("tblAddress").Rows(0)("AddressTypeID") = 1
            End If


            For Each drAddress As DataRow In mdsAddress.Tables("tblAddress").Rows
                ' A DBNull flag is turned into 0 first, because comparing DBNull with 1 on the
                ' next line would throw.
                If IsDBNull(drAddress("bDefault")) Then drAddress("bDefault") = 0
                ' Only non-default rows are stamped here; the default row keeps whatever stamps it
                ' already has.
                If Not drAddress("bDefault") = 1 Then
                    If drAddress("AddressID") < 0 Then
                        drAddress("InsertedEmployeeID") = LogedInEmployeeID
                    Else
                        drAddress("UpdatedEmployeeID") = LogedInEmployeeID
                    End If

                    drAddress("ObjectTypeID") = 4
                    drAddress("AddressTypeID") = 1
                End If
            Next

            ' The site points at the first row flagged bDefault=1; if no row has the flag, Select
            ' returns an empty array, indexing it throws and nothing is saved.
            mdsSite.Tables("tblSite").Rows(0)("AddressID") = mdsAddress.Tables("tblAddress").Select("bDefault=1")(0).Item("AddressID")

            mdsSite.Tables("tblSite").Rows(0)("Phone") = txtPhone.Text
            mdsSite.Tables("tblSite").Rows(0)("Email") = txtEmail.Text
            mdsSite.Tables("tblSite").Rows(0)("AlternativePhone") = Trim(txtAlternatePhone.Text)
            mdsSite.Tables("tblSite").Rows(0)("Fax") = Trim(txtFax.Text)
            mdsSite.Tables("tblSite").Rows(0)("Web") = Trim(txtWeb.Text)
            mdsSite.Tables("tblSite").Rows(0)("InvoiceFormatID") = cmbInvoiceFormat.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("ReceiptFormatID") = cmbReceiptFormat.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("DespatchNoteFormatID") = cmbDespatchNoteFormat.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("EBusinessInvoiceFormatID") = cmbEBusinessInvoiceFormat.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("EBusinessDespatchFormatID") = cmbEBusinessDespatchNoteFormat.SelectedValue
            mdsSite.Tables("tblSite").Rows(0)("SquareFoot") = IIf(Trim(txtSquareFoot.Text) = "", DBNull.Value, txtSquareFoot.Text)
            mdsSite.Tables("tblSite").Rows(0)("FirewallIPAddress") = Trim(txtFirewallIPAddress.Text)
            mdsSite.Tables("tblSite").Rows(0)("NameOnInvoice") = Trim(txtNameOnInvoice.Text)
            mdsSite.Tables("tblSite").Rows(0)("UtilityURL") = Trim(txtUtilityURL.Text)

            ' The logo is re-encoded as JPEG bytes, whatever format it was loaded in.
            Dim mstream As MemoryStream = New MemoryStream
            Dim imageData As Byte()
            If imgLogoImageBasic.Image IsNot Nothing Then
                imgLogoImageBasic.Image.Save(mstream, System.Drawing.Imaging.ImageFormat.Jpeg)
                imageData = mstream.ToArray
                mdsSite.Tables("tblSite").Rows(0)("Picture") = imageData
            Else
                mdsSite.Tables("tblSite").Rows(0)("Picture") = Nothing
            End If

            ' Merging into one DataSet lets a single service call carry site, address,
            ' site-address and, if loaded, external supplier tables.
            Dim ds As New DataSet
            ds.Merge(mdsSite.Tables("tblSite"))
            ds.Merge(mdsAddress.Tables("tblAddress"))
            ds.Merge(mdsSite.Tables("tblSiteAddress"))

            If Not IsNothing(dsExternalSupplier) Then
                ds.Merge(dsExternalSupplier.Tables("tblSiteExternalSupplierDetails"))
            End If

            ' Channel and location changes are sent only for an existing site; for a new site
            ' (iSiteID 0) only the tables merged above go. For channels, only changed rows go,
            ' through GetChanges.
            If iSiteID > 0 Then
                If Not IsNothing(mdsSiteChannel.Tables("tblSiteChannel").GetChanges()) Then ds.Merge(mdsSiteChannel.Tables("tblSiteChannel").GetChanges())

                Dim dtChanges As DataTable
                dtChanges = LocationSave()
                If Not IsNothing(dtChanges) Then ds.Merge(dtChanges)
            End If

            ' The service returns the replacement site dataset, and clearing mdsAddress forces
            ' LoadAddress to rebuild addresses from it.
            mdsSite = oWS.SiteDetailSave(ds, iSiteID, DealerCode)
            mdsAddress = Nothing

            ' A returned SiteID gives a new site its ID here, so the report rows built below carry
            ' the real ID, and it refreshes the location, channel and general tabs.
            If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0)("SiteID")) Then
                iSiteID = mdsSite.Tables("tblSite").Rows(0)("SiteID")
                BindData_Location()
                BindData_Channel()
                DisplaySiteGeneralTab(iSiteID)
                grpDefaultLocation.Enabled = True
                btnDelete.Enabled = True
                btnNew.Enabled = True
                tcSite.SelectedIndex = 0
                btnDelete.Enabled = True
                btnLicense.Enabled = True
            End If

            dgvReports.Update()
            ' _dtSave turns the report grids into one row per changed report type per channel
            ' column.
            Dim _dtSave As New DataTable("tblReportSave")
            _dtSave.Columns.Add("SiteID", Type.GetType("System.Int32"))
            _dtSave.Columns.Add("ChannelID", Type.GetType("System.Int32"))
            _dtSave.Columns.Add("CustomizableReportTypeID", Type.GetType("System.Int32"))
            _dtSave.Columns.Add("CustomizableReportTemplateID", Type.GetType("System.Int32"))
            _dtSave.Columns.Add("LastUpdatedBy", Type.GetType("System.Int32"))

            If Not dtReportBind Is Nothing Then
                Dim _dtChanges As DataTable
                _dtChanges = dtReportBind.GetChanges
                If Not _dtChanges Is Nothing Then
                    For Each _dr As DataRow In _dtChanges.Rows
                        ' Columns from index 2 onward are channels, named by channel ID. For
                        ' example, a changed row in a table with four columns gives two save rows,
                        ' with ChannelID taken from the names of columns 2 and 3. Every such cell
                        ' is written, whether or not that particular cell changed.
                        For _iCnt As Integer = 2 To _dtChanges.Columns.Count - 1
                            Dim drow As DataRow
                            drow = _dtSave.NewRow
                            drow("SiteID") = iSiteID
                            drow("ChannelID") = _dtChanges.Columns(_iCnt).ColumnName
                            drow("CustomizableReportTypeID") = _dr("CustomizableReportTypeID")
                            drow("CustomizableReportTemplateID") = _dr(_iCnt)
                            drow("LastUpdatedBy") = LogedInEmployeeID
                            _dtSave.Rows.Add(drow)
                        Next
                    Next
                End If
            End If

            dgvReportsHeader.Update()
            If Not dtReportHeader Is Nothing Then
                Dim _dtChanges As DataTable
                _dtChanges = dtReportHeader.GetChanges
                If Not _dtChanges Is Nothing Then
                    For Each _dr As DataRow In _dtChanges.Rows
                        For _iCnt As Integer = 2 To _dtChanges.Columns.Count - 1
                            Dim drow As DataRow
                            drow = _dtSave.NewRow
                            drow("SiteID") = iSiteID
                            ' Header grid rows are saved with ChannelID 0 rather than a channel
                            ' column name.
                            drow("ChannelID") = 0
                            drow("CustomizableReportTypeID") = _dr("CustomizableReportTypeID")
                            drow("CustomizableReportTemplateID") = _dr(_iCnt)
                            drow("LastUpdatedBy") = LogedInEmployeeID
                            _dtSave.Rows.Add(drow)
                        Next
                    Next
                End If
            End If

            ' GetChanges is taken again only to decide whether to call the service, and the call
            ' is made only when at least one save row was built.
            If Not dtReportHeader Is Nothing Or Not dtReportBind Is Nothing Then
                Dim _dtChanges As DataTable
                Dim _dtHeaderChanges As DataTable

                If Not dtReportBind Is Nothing Then _dtChanges = dtReportBind.GetChanges
                If Not dtReportHeader Is Nothing Then _dtHeaderChanges = dtReportHeader.GetChanges
                If Not _dtChanges Is Nothing Or Not _dtHeaderChanges Is Nothing Then
                    If _dtSave.Rows.Count > 0 Then
                        Dim dsSave As New DataSet
                        dsSave.Merge(_dtSave)
                        oWS.SaveCustomizableReportSetup(dsSave, DealerCode)
                    End If
                End If
            End If

            ' Accepting changes after the save means the next Save sends only later edits. If an
            ' exception occurs first, this is skipped and the edits stay pending.
            If Not dtReportBind Is Nothing Then
                dtReportBind.AcceptChanges()
            End If

            If Not dtReportHeader Is Nothing Then
                dtReportHeader.AcceptChanges()
            End If

            Me.Cursor = NormalMousePointer
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch eExcep As Exception
            ' The error is shown and the cursor is reset in Finally, but rows already changed in
            ' the datasets are not rolled back.
            MessageBox.Show(eExcep.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Loads premises types into the address panel's type combo and adds a None entry.
    ''' </summary>
    Private Sub ListPremisesType()
        Try
            Dim drRow As DataRow
            Dim ds As DataSet

            ds = oWS.ListPremisesType(0, DealerCode)
            drRow = ds.Tables("tblPremisesType").NewRow
            ' The None entry has ID 0 and is added last, and SelectedValue 0 selects it by
            ' default.
            drRow.Item("PremisesTypeID") = 0
            drRow.Item("Name") = TranslateText("<< None >>", "")
            ds.Tables("tblPremisesType").Rows.Add(drRow)
            With UcAddressPanel1.cboAddressType
                .DisplayMember = "Name"
                .ValueMember = "PremisesTypeID"
                .DataSource = ds.Tables("tblPremisesType")
                .SelectedValue = 0
            End With
            ds = Nothing
            drRow = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the address dataset if needed and binds the non-default addresses to the address
    ''' grid.
    ''' </summary>
    Private Sub LoadAddress()
        Try
            ' mdsAddress is reused across calls until Save clears it; the merge copies tblAddress
            ' from mdsSite, and the table is named tblAddress because Save refers to it by that
            ' name.
            If mdsAddress Is Nothing Then
                mdsAddress = New DataSet
                mdsAddress.Merge(mdsSite.Tables("tblAddress"))
                mdsAddress.Tables(0).TableName = "tblAddress"
            End If
            ' With exactly one address, the grid is not rebound at all.
            If mdsAddress.Tables(0).Rows.Count = 1 Then
            ElseIf mdsAddress.Tables(0).Rows.Count > 1 Then
                Dim iCount As Integer
                Dim iAddessIDDefault As Integer
                ' With several addresses, the default row is hidden from the grid by a row filter.
                ' For example, default AddressID 12 gives the filter "AddressID <> 12". If no row
                ' is flagged as default, all rows are shown.
                iCount = mdsAddress.Tables(0).Select("bDefault = 1").Length
                If iCount > 0 Then
                    iAddessIDDefault = mdsAddress.Tables(0).Select("bDefault = 1")(0)("AddressID")
                    mdsAddress.Tables(0).DefaultView.RowFilter = "AddressID <> " & iAddessIDDefault.ToString
                End If
                dgvAddress.DataSource = mdsAddress.Tables(0).DefaultView
            Else
                ' With no addresses, the empty view is still bound, so the grid shows an empty
                ' list.
                dgvAddress.DataSource = mdsAddress.Tables(0).DefaultView
            End If

            SetAddressGridStyles()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the integration grid columns, then loads the site's integrations into
    ''' dsExternalSupplier, which Save later merges so edits made in this grid are sent with the
    ''' site.
    ''' </summary>
    Private Sub LoadExternalServices()
        CreateGridColumnStyleIntegrationList()
        dsExternalSupplier = oWS.SiteIntegrationList(SiteID, DealerCode)
        dgvIntegrationTypes.DataSource = dsExternalSupplier.Tables(0).DefaultView
    End Sub
#End Region

End Class
