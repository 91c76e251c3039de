' Copies the supplier edit form's controls into in-memory DataSets and loads the grids of extra
' contacts and addresses. The Set methods fill dsSupplier, the supplier-type flags, dsContact (the
' primary contact and its phone, mobile and email rows) and dsAddress (the purchase-order
' address), creating rows from a -1 template where none exist. The Load methods fetch data through
' oWS, then call the Bind methods, which attach DataViews and restyle each grid after binding.
' iSupplierID decides whether rows are treated as new (0 or below) or existing (above 0), and
' ObjectTypeID 3 is the object type used for every contact, address and owner lookup here. Every
' method catches its own exceptions and only shows a message box, so a failure part way leaves a
' row half filled and the caller carries on.
Option Compare Text
Option Strict Off

Imports Calritro.View.Common
Imports System.IO
Imports Calritro.View


Partial Public Class frmSupplierSetup
    Inherits callarel.frmBase

#Region "Set Data to The DataSet"

    ''' <summary>
    ''' Writes every supplier field from the form into one tblSupplier row. Combo values of 0 become
    ''' DBNull, and some empty text boxes become DBNull, so an unset choice is stored as null rather
    ''' than as 0.
    ''' </summary>
    Private Sub SetSupplier()

        Try

            Dim drSupplier As DataRow
            ' An existing supplier edits the loaded row 0. Otherwise a new row is appended, keyed
            ' by the current iSupplierID, which is 0 or below on this path.
            If iSupplierID > 0 Then
                drSupplier = dsSupplier.Tables("tblSupplier").Rows(0)
            Else
                drSupplier = dsSupplier.Tables("tblSupplier").NewRow
                drSupplier("SupplierID") = iSupplierID
                dsSupplier.Tables("tblSupplier").Rows.Add(drSupplier)
            End If

            ' The logo is stored as JPEG bytes whatever format it was loaded in, and clearing the
            ' picture clears the column.
            Dim oMemoryStream As New MemoryStream()
            If Not pbxLogo.Image Is Nothing Then
                pbxLogo.Image.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim byImage() As Byte = oMemoryStream.ToArray
                drSupplier("Logo") = byImage
            Else
                drSupplier("Logo") = Nothing
            End If

            drSupplier("SupplierRef") = txtSupplierReference.Text.Trim
            drSupplier("Name") = txtName.Text.Trim
            drSupplier("Description") = txtDescription.Text.Trim

            drSupplier("SupplierCategoryID") = IIf(cmbSupplierCategory.SelectedValue = 0, DBNull.Value, cmbSupplierCategory.SelectedValue)


            drSupplier("Comment") = txtNote.Text.Trim
            drSupplier("bIsActive") = chkActive.Checked
            drSupplier("PurchaseOrderFax") = txtFax.Text.Trim


            drSupplier("WebSite") = txtWebSite.Text.Trim
            drSupplier("WarrantyDetailLink") = txtWarrantyDetailLink.Text.Trim
            drSupplier("AccountCode") = txtAccountCode.Text.Trim
            drSupplier("GenericsupplierCode") = txtGenericsupplierCode.Text.Trim

            drSupplier("PurchaseOrderSendMethod") = IIf(cmbPOSendMethod.SelectedValue = 0, DBNull.Value, cmbPOSendMethod.SelectedValue)

            drSupplier("PurchaseOrderEmail") = txtPOEmail.Text.Trim
            drSupplier("eBusinessURL") = txtEBusinessAddress.Text.Trim
            drSupplier("eBusinessPOFormat") = IIf(cmbEBusinessPOFormat.SelectedValue = 0, DBNull.Value, cmbEBusinessPOFormat.SelectedValue)

            drSupplier("eBusinessInvoiceFormat") = IIf(cmbEbusinessInvoiceFormat.SelectedValue = 0, DBNull.Value, cmbEbusinessInvoiceFormat.SelectedValue)

            drSupplier("eBusinessDeliveryNoteFormat") = IIf(cmbEbusinessDeliverlyNoteFormat.SelectedValue = 0, DBNull.Value, cmbEbusinessDeliverlyNoteFormat.SelectedValue)
            ' Empty text is stored as DBNull; any other text is passed as a string and left for
            ' the column's type to convert.
            drSupplier("ReturnWindow") = IIf(txtReturnWindow.Text = "", DBNull.Value, txtReturnWindow.Text)


            drSupplier("CreditNoteLeadTime") = IIf(txtCreditNoteLeadTime.Text = "", DBNull.Value, txtCreditNoteLeadTime.Text)

            ' Unlike the other period fields, an empty StockCreditPeriod is stored as 0, not
            ' DBNull.
            drSupplier("StockCreditPeriod") = IIf(txtStockCreditPeriod.Text = "", 0, txtStockCreditPeriod.Text)
            drSupplier("QueryMethodID") = IIf(cmbCommisionQueryMethod.SelectedValue = 0, DBNull.Value, cmbCommisionQueryMethod.SelectedValue)

            drSupplier("QueryEMail") = txtCommissionQueryEmailAddress.Text.Trim
            drSupplier("SalestarGlobalSupplierID") = IIf(txtSalestarGlobalID.Text = "", DBNull.Value, txtSalestarGlobalID.Text)

            drSupplier("CurrierLink") = txtCourierLink.Text
            drSupplier("bAllowASNFIleImport") = chkbxAllowAsnImport.Checked

            ' When direct access is unchecked, the employee link is cleared so no stale employee
            ' stays tied to the supplier.
            If chkAllowDirectAccess.Checked Then
                drSupplier("bAllowDirectAccess") = chkAllowDirectAccess.Checked
                drSupplier("DirectAccessEmployeeID") = IIf(cmbEmployee.SelectedValue = 0, DBNull.Value, cmbEmployee.SelectedValue)
            Else
                drSupplier("bAllowDirectAccess") = chkAllowDirectAccess.Checked
                drSupplier("DirectAccessEmployeeID") = DBNull.Value
            End If
            drSupplier("SalestarDealerCode") = txtSSDealerCode.Text
            If chkVATNotApplicable.Checked Then
                drSupplier("bVATNotApplicable") = chkVATNotApplicable.Checked
            Else
                drSupplier("bVATNotApplicable") = chkVATNotApplicable.Checked
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the checked state of each supplier-type item into its tblSupplierForSupplierType row
    ''' as 1 or 0. It relies on the list order matching the GetItemChecked index, and on each item's
    ''' ID having a row. If a row is missing, Select(...)(0) throws and the remaining items are
    ''' skipped.
    ''' </summary>
    Private Sub SetSupplierForSupplierType()

        Try
            Dim drSupplierType As DataRow
            Dim iIndex As Integer = 0
            For Each oItem As cListItems In chkSupplierType.Items
                drSupplierType = dsSupplier.Tables("tblSupplierForSupplierType").Select("SupplierTypeID=" & oItem.ID)(0)
                ' Only values that actually change are assigned, so rows whose flag already
                ' matches are not written to.
                If drSupplierType("Value") <> IIf(chkSupplierType.GetItemChecked(iIndex), 1, 0) Then _
                    drSupplierType("Value") = IIf(chkSupplierType.GetItemChecked(iIndex), 1, 0)
                iIndex = iIndex + 1
            Next


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds or updates the supplier's primary contact and its phone (type 1), mobile (type 2) and
    ''' email (type 3) communication rows.
    ''' </summary>
    Private Sub SetPrimaryContact()

        Try
            ' When no contact data is loaded, an empty template is fetched with ID -1. Its
            ' tblAddress table is dropped because addresses are kept in dsAddress instead.
            If dsContact Is Nothing OrElse dsContact.Tables("Contact") Is Nothing Then
                dsContact = oWS.ContactSelect(-1, cSession.DealerCode)
                dsContact.Tables.Remove("tblAddress")
            End If

            Dim drContact As DataRow
            Dim drTelephone As DataRow
            Dim drMobile As DataRow
            Dim drEmail As DataRow

            ' For a new contact, a communication row is added only for each text box that has
            ' text. For example, phone and email filled but mobile empty gives two rows, types 1
            ' and 3.
            If dsContact.Tables("Contact").Rows.Count = 0 Then

                ' The new row is added before its ContactID is read, so the communication rows
                ' take whatever ContactID that row holds once it is in the table.
                drContact = dsContact.Tables("Contact").NewRow
                dsContact.Tables("Contact").Rows.Add(drContact)

                If txtPhone.Text <> "" Then
                    drTelephone = dsContact.Tables("tblContactCommunication").NewRow
                    drTelephone("ContactID") = drContact("ContactID")
                    drTelephone("CommunicationTypeID") = 1
                    drTelephone("CommunicationData") = txtPhone.Text
                    drTelephone("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    dsContact.Tables("tblContactCommunication").Rows.Add(drTelephone)
                End If

                If txtMobile.Text <> "" Then
                    drMobile = dsContact.Tables("tblContactCommunication").NewRow
                    drMobile("ContactID") = drContact("ContactID")
                    drMobile("CommunicationTypeID") = 2
                    drMobile("CommunicationData") = txtMobile.Text
                    drMobile("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    dsContact.Tables("tblContactCommunication").Rows.Add(drMobile)
                End If

                If txtEmail.Text <> "" Then
                    drEmail = dsContact.Tables("tblContactCommunication").NewRow
                    drEmail("ContactID") = drContact("ContactID")
                    drEmail("CommunicationTypeID") = 3
                    drEmail("CommunicationData") = txtEmail.Text
                    drEmail("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    dsContact.Tables("tblContactCommunication").Rows.Add(drEmail)
                End If

            Else
                drContact = dsContact.Tables("Contact").Rows(0)

                ' When a row of this type already exists, the first one is overwritten even if the
                ' box is now empty, which leaves an empty CommunicationData rather than removing
                ' the row. A row is only added when none exists and text was entered.
                If dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=1").Length > 0 Then
                    drTelephone = dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=1")(0)
                    drTelephone("ContactID") = drContact("ContactID")
                    drTelephone("CommunicationTypeID") = 1
                    drTelephone("CommunicationData") = txtPhone.Text
                    drTelephone("InsertedEmployeeID") = cSession.LogedInEmployeeID
                Else
                    If txtPhone.Text <> "" Then
                        drTelephone = dsContact.Tables("tblContactCommunication").NewRow
                        drTelephone("ContactID") = drContact("ContactID")
                        drTelephone("CommunicationTypeID") = 1
                        drTelephone("CommunicationData") = txtPhone.Text
                        drTelephone("InsertedEmployeeID") = cSession.LogedInEmployeeID
                        dsContact.Tables("tblContactCommunication").Rows.Add(drTelephone)
                    End If
                End If

                If dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=2").Length > 0 Then
                    drMobile = dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=2")(0)
                    drMobile("ContactID") = drContact("ContactID")
                    drMobile("CommunicationTypeID") = 2
                    drMobile("CommunicationData") = txtMobile.Text
                    drMobile("InsertedEmployeeID") = cSession.LogedInEmployeeID
                Else
                    If txtMobile.Text <> "" Then
                        drMobile = dsContact.Tables("tblContactCommunication").NewRow
                        drMobile("ContactID") = drContact("ContactID")
                        drMobile("CommunicationTypeID") = 2
                        drMobile("CommunicationData") = txtMobile.Text
                        drMobile("InsertedEmployeeID") = cSession.LogedInEmployeeID
                        dsContact.Tables("tblContactCommunication").Rows.Add(drMobile)
                    End If
                End If

                If dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=3").Length > 0 Then
                    drEmail = dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=3")(0)
                    drEmail("ContactID") = drContact("ContactID")
                    drEmail("CommunicationTypeID") = 3
                    drEmail("CommunicationData") = txtEmail.Text
                    drEmail("InsertedEmployeeID") = cSession.LogedInEmployeeID
                Else
                    If txtEmail.Text <> "" Then
                        drEmail = dsContact.Tables("tblContactCommunication").NewRow
                        drEmail("ContactID") = drContact("ContactID")
                        drEmail("CommunicationTypeID") = 3
                        drEmail("CommunicationData") = txtEmail.Text
                        drEmail("InsertedEmployeeID") = cSession.LogedInEmployeeID
                        dsContact.Tables("tblContactCommunication").Rows.Add(drEmail)
                    End If
                End If

            End If

            ' The title is tested for Nothing rather than 0, unlike the other combos in this file.
            drContact("TitleID") = IIf(cmbTitle.SelectedValue Is Nothing, DBNull.Value, cmbTitle.SelectedValue)
            drContact("FirstName") = txtFirstName.Text.Trim
            drContact("LastName") = txtLastName.Text.Trim
            drContact("MiddleName") = txtMiddleName.Text.Trim
            drContact("DisplayName") = ""
            drContact("ObjectTypeID") = 3
            drContact("bPrimaryContact") = True

            ' Only 0 gives a null owner. A negative iSupplierID is stored as the owner, and in
            ' that case neither employee stamp below is set: 0 sets only InsertedEmployeeID, and a
            ' value above 0 sets only UpdatedEmployeeID.
            drContact("OwnerID") = IIf(iSupplierID = 0, DBNull.Value, iSupplierID)

            If iSupplierID = 0 Then
                drContact("InsertedEmployeeID") = cSession.LogedInEmployeeID
            End If


            If iSupplierID > 0 Then
                drContact("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the purchase-order address row from the address fields, as AddressTypeID 2 and
    ''' ObjectTypeID 3. If dsAddress has no tblAddress, an empty template is fetched with -1. A new
    ''' row gets ContactID -1; otherwise row 0 of tblAddress is reused, whichever address that is.
    ''' </summary>
    Private Sub SetPOAddress()

        Try
            If dsAddress Is Nothing OrElse dsAddress.Tables("tblAddress") Is Nothing Then dsAddress = oWS.AddressList(-1, cSession.DealerCode)
            Dim drAddress As DataRow
            If dsAddress.Tables("tblAddress").Rows.Count = 0 Then
                drAddress = dsAddress.Tables("tblAddress").NewRow
                drAddress("ContactID") = -1
                dsAddress.Tables("tblAddress").Rows.Add(drAddress)
            Else
                drAddress = dsAddress.Tables("tblAddress").Rows(0)
            End If

            drAddress("AddressTypeID") = 2
            drAddress("AddressLine1") = txtAddressLine1.Text.Trim
            drAddress("AddressLine2") = txtAddressLine2.Text.Trim
            drAddress("AddressLine3") = txtAddressLine3.Text.Trim
            drAddress("AddressLine4") = txtAddressLine4.Text.Trim
            drAddress("City") = txtCity.Text
            drAddress("PostCode") = txtPostCode.Text
            drAddress("State") = txtState.Text
            drAddress("ObjectTypeID") = 3
            ' A country value of 0 stores DBNull, matching the other combos.
            drAddress("CountryID") = IIf(cmbCountry.SelectedValue = 0, DBNull.Value, cmbCountry.SelectedValue)

            If iSupplierID = 0 Then
                drAddress("InsertedEmployeeID") = cSession.LogedInEmployeeID
            End If
            If iSupplierID > 0 Then
                drAddress("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Data Load Function"

    ''' <summary>
    ''' Rebuilds the contact grid's columns from scratch on every call. For that reason it runs
    ''' after the DataSource is set, so the grid's own generated columns are replaced by these six.
    ''' </summary>
    Private Sub SetContactGridStyle()
        Try
            dgvContacts.AllowUserToAddRows = False
            dgvContacts.AllowUserToResizeColumns = False
            dgvContacts.MultiSelect = False
            dgvContacts.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvContacts.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvContacts.RowHeadersWidth = 22
            dgvContacts.Width = 638
            GridStyling(dgvContacts)
            With dgvContacts.Columns
                .Clear()

                .Add(AddDataGridViewColumn("Title", "Title", 75, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Contact Name", "FirstName", 150, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("Job Title", "JobTitle", 110, DataGridViewContentAlignment.MiddleLeft, True))
                .Add(AddDataGridViewColumn("Mobile Number", "MobileNumber", 100, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("Email", "Email", 100, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("Comments", "Comments", 120, DataGridViewContentAlignment.MiddleLeft))

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the supplier's non-primary contacts and merges in their communication rows, then binds
    ''' the grid. With bSaved False an already loaded set is reused, so edits made in memory
    ''' survive. With bSaved True the data is always fetched again, for use after a save.
    ''' </summary>
    Private Sub LoadOtherContacts(ByVal bSaved As Boolean)
        Try
            If bSaved = False Then
                If dsOtherContacts Is Nothing Then
                    dsOtherContacts = New DataSet
                    dsOtherContacts = oWS.ContactSelectAllWithoutPrimaryContact(iSupplierID, 3, cSession.DealerCode)
                    dsOtherContacts.Merge(oWS.ContactCommunicationForOwner(iSupplierID, 3, cSession.DealerCode))
                End If
            Else
                dsOtherContacts = New DataSet
                dsOtherContacts = oWS.ContactSelectAllWithoutPrimaryContact(iSupplierID, 3, cSession.DealerCode)
                dsOtherContacts.Merge(oWS.ContactCommunicationForOwner(iSupplierID, 3, cSession.DealerCode))
            End If
            BindContactGrid()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the supplier's address list into dsAddress only once per form instance, guarded by
    ''' mbAddressLoaded, then rebinds. dsAddress must already exist, or the Remove or Merge call
    ''' fails and the message box is shown.
    ''' </summary>
    Private Sub LoadAddress()
        Try
            Dim dsAddresses As New DataSet
            If Not mbAddressLoaded Then
                dsAddresses = oWS.SupplierAddressList(iSupplierID, cSession.DealerCode)
                ' The service table is renamed to tblAddress so that the merge lands in the table
                ' the bind and set methods read.
                dsAddresses.Tables("tblAddressbyObjectType").TableName = "tblAddress"
                ' The old tblAddress is removed first so the merge replaces the template or
                ' earlier rows instead of combining with them.
                If Not dsAddress.Tables("tblAddress") Is Nothing Then
                    dsAddress.Tables.Remove("tblAddress")
                End If
                dsAddress.Merge(dsAddresses, False)
                mbAddressLoaded = True
            End If
            BindAddressGrid()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub BindContactGrid()
        Try
            Dim drContact As DataRow
            Dim dv As DataView

            ' With no contacts loaded, the grid keeps its previous source but is still restyled.
            If Not dsOtherContacts Is Nothing Then
                dv = dsOtherContacts.Tables("Contact").DefaultView
                dgvContacts.DataSource = dv
            End If
            SetContactGridStyle()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows every address except the purchase-order one, which is edited through its own fields.
    ''' For example, PurchaseOrderAddressID 57 gives the filter "AddressID &lt;&gt; 57".
    ''' </summary>
    Private Sub BindAddressGrid()
        Try
            Dim dv As DataView
            dv = dsAddress.Tables("tblAddress").DefaultView
            ' The filter is set on the table's DefaultView, so any other user of that view also
            ' sees the purchase-order address hidden.
            dv.RowFilter = "AddressID <> " & PurchaseOrderAddressID
            dgvAddress.DataSource = dv
            SetAddressGridStyles()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Works on the columns generated from the bound table: only FullAddress stays visible, as a
    ''' read-only column, and every other column is hidden.
    ''' </summary>
    Private Sub SetAddressGridStyles()
        Try
            dgvAddress.AllowUserToAddRows = False
            dgvAddress.AllowUserToResizeColumns = False
            dgvAddress.MultiSelect = False
            dgvAddress.RowHeadersWidth = 22
            dgvAddress.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            GridStyling(dgvAddress)
            For Each col As DataGridViewColumn In dgvAddress.Columns
                ' With Option Compare Text this name match ignores case, so a column named
                ' "fulladdress" is also kept visible.
                Select Case col.Name
                    Case "FullAddress"
                        col.Width = 640
                        col.HeaderText = "Address"
                        col.ReadOnly = True
                    Case Else
                        col.Visible = False
                End Select
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



#End Region

End Class
