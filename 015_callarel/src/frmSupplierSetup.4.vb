' Loads a supplier from the service into the supplier setup form, clears the form, and saves edits
' back. DisplaySupplierGeneralTab fetches the supplier into the shared dsSupplier field. It then
' follows the supplier's purchase order address to its contact, keeping those results in dsAddress
' and dsContact. DisplaySupplierAdvancedTab reads only the dsSupplier that is already loaded, so
' it must run after the general tab load. Save gathers pending changes from all three DataSets,
' sends them in one service call, and redisplays the reloaded data. Every method catches its own
' exceptions and shows them in a message box, so a failure leaves the controls partly filled.
Option Compare Text
Imports Calritro.View.Common
Imports System.IO
Partial Public Class frmSupplierSetup
    Inherits callarel.frmBase

    Private Sub DisplaySupplierGeneralTab(ByVal SupplierID As Integer)
        Try
            dsSupplier = New DataSet
            ' The lookup uses the iSupplierID field, not the SupplierID parameter. A new supplier
            ' (ID 0) can return no supplier row and still carry a tblSupplierForSupplierType
            ' table.
            dsSupplier = oWS.SupplierList(iSupplierID, cSession.DealerCode)
            If dsSupplier.Tables("tblSupplier").Rows.Count > 0 Then
                Dim r As DataRow
                r = dsSupplier.Tables("tblSupplier").Rows(0)
                txtSupplierReference.Text = "" & r.Item("SupplierRef")
                txtName.Text = "" & r.Item("Name")
                Me.Text = mCommon.TranslateText("supplier", "") + " - " + r.Item("Name").ToString
                txtDescription.Text = "" & r.Item("Description")
                'select the supplier type(s)
                For Each rst As DataRow In dsSupplier.Tables("tblSupplierForSupplierType").Select("Value=1")
                    Dim i As Integer = 0
                    For Each Items As cListItems In chkSupplierType.Items
                        If Items.ID = rst.Item("SupplierTypeID") Then
                            chkSupplierType.SetItemChecked(i, True)
                            Exit For
                        End If
                        i += 1
                    Next
                Next
                ' The check state of the fifth list item (index 4) is stored in iSupplierCorrier.
                ' DisplaySupplierAdvancedTab reads the same item to decide whether the courier
                ' link box is enabled.
                iSupplierCorrier = chkSupplierType.GetItemChecked(4)
                ' IIf turns a null category into 0 before it is given to SelectedValue. The same
                ' pattern gives nullable combo and check values their defaults throughout this
                ' file.
                cmbSupplierCategory.SelectedValue = IIf(IsDBNull(r.Item("SupplierCategoryID")), 0, r.Item("SupplierCategoryID"))
                txtNote.Text = "" & r.Item("Comment")
                chkActive.Checked = IIf(IsDBNull(r.Item("bIsActive")), False, r.Item("bIsActive"))
                If Not IsDBNull(r.Item("Logo")) = True Then
                    ' The Logo column holds image bytes, which are decoded through a MemoryStream.
                    ' A null logo leaves the current picture in place.
                    pbxLogo.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(CType(r.Item("Logo"), Byte())))
                End If
                chkbxAllowAsnImport.Checked = IIf(IsDBNull(r.Item("bAllowASNFIleImport")), False, r.Item("bAllowASNFIleImport"))
                dsAddress = New DataSet
                ' A null PurchaseOrderAddressID becomes 0, and that 0 is still passed to
                ' AddressList.
                PurchaseOrderAddressID = CInt(IIf(IsDBNull(r.Item("PurchaseOrderAddressID")), 0, r.Item("PurchaseOrderAddressID")))
                dsAddress = oWS.AddressList(PurchaseOrderAddressID, cSession.DealerCode)
                ' With no address found, iContactID becomes -1, and that -1 is then sent to
                ' ContactSelect.
                If dsAddress Is Nothing Then
                    iContactID = -1
                ElseIf dsAddress.Tables("tblAddress").Rows.Count = 0 Then
                    iContactID = -1
                Else
                    'Address Data
                    Dim Address As DataRow
                    ' The row is picked by matching AddressID rather than taken as the first row.
                    ' If no row matches, indexing (0) throws, the Catch shows the error, and the
                    ' contact fields are not filled.
                    Address = dsAddress.Tables("tblAddress").Select("AddressID =" & PurchaseOrderAddressID)(0)
                    iContactID = Address.Item("ContactID")
                    txtAddressLine1.Text = "" & Address.Item("AddressLine1")
                    txtAddressLine2.Text = "" & Address.Item("AddressLine2")
                    txtAddressLine3.Text = "" & Address.Item("AddressLine3")
                    txtAddressLine4.Text = "" & Address.Item("AddressLine4")
                    txtCity.Text = "" & Address.Item("City")
                    txtPostCode.Text = "" & Address.Item("PostCode")
                    txtState.Text = "" & Address.Item("State")
                    cmbCountry.SelectedValue = IIf(IsDBNull(Address.Item("CountryID")), 0, Address.Item("CountryID"))
                End If
                'Contact Data
                dsContact = New DataSet
                dsContact = oWS.ContactSelect(iContactID, cSession.DealerCode)
                If dsContact Is Nothing = False Then
                    ' Save merges dsContact's changes and dsAddress's changes into one DataSet.
                    ' Dropping the contact set's tblAddress means the only tblAddress merged there
                    ' comes from dsAddress.
                    dsContact.Tables.Remove("tblAddress")
                    If dsContact.Tables("Contact").Rows.Count > 0 Then
                        Dim rs As DataRow
                        rs = dsContact.Tables("Contact").Rows(0)
                        cmbTitle.SelectedValue = IIf(IsDBNull(rs.Item("TitleID")), 0, rs.Item("TitleID"))
                        txtFirstName.Text = "" & rs.Item("FirstName")
                        txtMiddleName.Text = "" & rs.Item("MiddleName")
                        txtLastName.Text = "" & rs.Item("LastName")
                    End If
                    ' The code treats communication type 1 as phone, 2 as mobile and 3 as email.
                    ' Only the first row of each type is shown, and a missing type leaves its box
                    ' unchanged.
                    If dsContact.Tables("tblContactCommunication") IsNot Nothing AndAlso dsContact.Tables("tblContactCommunication").Rows.Count > 0 Then
                        Dim rw As DataRow
                        If dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=1").Length > 0 Then
                            rw = dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=1")(0)
                            txtPhone.Text = "" & rw.Item("CommunicationData")
                        End If
                        If dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=2").Length > 0 Then
                            rw = dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=2")(0)
                            txtMobile.Text = "" & rw.Item("CommunicationData")
                        End If
                        If dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=3").Length > 0 Then
                            rw = dsContact.Tables("tblContactCommunication").Select("CommunicationTypeID=3")(0)
                            txtEmail.Text = "" & rw.Item("CommunicationData")
                        End If
                    End If
                End If

            Else
                ' With no supplier row and a new supplier (ID 0), each type whose Value is 0 is
                ' unchecked, using the same index matching as above.
                If iSupplierID = 0 Then
                    For Each rst As DataRow In dsSupplier.Tables("tblSupplierForSupplierType").Select("Value=0")
                        Dim i As Integer = 0
                        For Each Items As cListItems In chkSupplierType.Items
                            If Items.ID = rst.Item("SupplierTypeID") Then
                                chkSupplierType.SetItemChecked(i, False)
                                Exit For
                            End If
                            i += 1
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the advanced tab from the supplier row already in dsSupplier. It does nothing for a
    ''' new supplier (ID 0) or when the general tab has not loaded a row.
    ''' </summary>
    Private Sub DisplaySupplierAdvancedTab()
        Try
            Dim iBoxItem As Boolean
            If iSupplierID > 0 Then
                If dsSupplier Is Nothing = False Then
                    If dsSupplier.Tables("tblSupplier").Rows.Count > 0 Then
                        Dim r As DataRow
                        r = dsSupplier.Tables("tblSupplier").Rows(0)
                        txtFax.Text = "" & r.Item("PurchaseOrderFax")
                        txtWebSite.Text = "" & r.Item("WebSite")
                        txtWarrantyDetailLink.Text = "" & r.Item("WarrantyDetailLink")
                        txtAccountCode.Text = "" & r.Item("AccountCode")
                        txtGenericsupplierCode.Text = "" & r.Item("GenericsupplierCode")
                        cmbPOSendMethod.SelectedValue = IIf(IsDBNull(r.Item("PurchaseOrderSendMethod")), 0, r.Item("PurchaseOrderSendMethod"))
                        txtPOEmail.Text = "" & r.Item("PurchaseOrderEmail")


                        txtEBusinessAddress.Text = "" & r.Item("eBusinessURL")
                        cmbEBusinessPOFormat.SelectedValue = IIf(IsDBNull(r.Item("eBusinessPOFormat")), 0, r.Item("eBusinessPOFormat"))
                        cmbEbusinessInvoiceFormat.SelectedValue = IIf(IsDBNull(r.Item("eBusinessInvoiceFormat")), 0, r.Item("eBusinessInvoiceFormat"))
                        cmbEbusinessDeliverlyNoteFormat.SelectedValue = IIf(IsDBNull(r.Item("eBusinessDeliveryNoteFormat")), 0, r.Item("eBusinessDeliveryNoteFormat"))
                        ' Null numeric fields show the text "0" rather than an empty box.
                        txtReturnWindow.Text = IIf(IsDBNull(r.Item("ReturnWindow")), "0", r.Item("ReturnWindow"))

                        txtCreditNoteLeadTime.Text = IIf(IsDBNull(r.Item("CreditNoteLeadTime")), "0", r.Item("CreditNoteLeadTime"))

                        txtStockCreditPeriod.Text = IIf(IsDBNull(r.Item("StockCreditPeriod")), "0", r.Item("StockCreditPeriod"))


                        cmbCommisionQueryMethod.SelectedValue = IIf(IsDBNull(r.Item("QueryMethodID")), 0, r.Item("QueryMethodID"))
                        txtCommissionQueryEmailAddress.Text = "" & r.Item("QueryEMail")
                        txtSalestarGlobalID.Text = IIf(IsDBNull(r.Item("SalestarGlobalSupplierID")), "0", r.Item("SalestarGlobalSupplierID"))

                        ' Item index 4 must be checked for the courier link to be editable.
                        ' Otherwise the box is disabled and blanked, so a stale link is not shown.
                        iBoxItem = chkSupplierType.GetItemChecked(4)
                        If iBoxItem = True Then
                            txtCourierLink.Enabled = True
                            txtCourierLink.Text = IIf(IsDBNull(r.Item("CurrierLink")), "", r.Item("CurrierLink"))
                        Else
                            txtCourierLink.Enabled = False
                            txtCourierLink.Text = ""
                        End If

                        ' The value is compared to True directly, so a null bAllowDirectAccess
                        ' raises an exception that the Catch reports. In that case this and the
                        ' later fields stay unfilled. When access is off, cmbEmployee keeps its
                        ' previous selection.
                        If r.Item("bAllowDirectAccess") = True Then
                            chkAllowDirectAccess.Checked = True

                            cmbEmployee.SelectedValue = IIf(IsDBNull(r.Item("DirectAccessEmployeeID")), 0, r.Item("DirectAccessEmployeeID"))

                        Else
                            chkAllowDirectAccess.Checked = False

                        End If
                        txtSSDealerCode.Text = IIf(IsDBNull(r.Item("SalestarDealerCode")), "", r.Item("SalestarDealerCode"))

                        If r.Item("bVATNotApplicable") = True Then
                            chkVATNotApplicable.Checked = True

                        Else
                            chkVATNotApplicable.Checked = False

                        End If


                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the general and advanced controls and unbinds the contacts, address and product
    ''' grids.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            txtSupplierReference.Text = ""
            txtName.Text = ""
            txtDescription.Text = ""
            chkSupplierType.ClearSelected()
            cmbSupplierCategory.SelectedValue = 0
            txtNote.Text = ""
            chkActive.Checked = False
            pbxLogo.Image = Nothing

            ' The title combo is reset to 1, while the other combos are reset to 0.
            cmbTitle.SelectedValue = 1
            txtFirstName.Text = ""
            txtMiddleName.Text = ""
            txtLastName.Text = ""
            txtPostCode.Text = ""
            txtAddressLine1.Text = ""
            txtAddressLine2.Text = ""
            txtAddressLine3.Text = ""
            txtAddressLine4.Text = ""
            txtCity.Text = ""
            txtState.Text = ""
            cmbCountry.SelectedValue = 0
            txtPhone.Text = ""
            txtEmail.Text = ""
            txtMobile.Text = ""
            txtFax.Text = ""
            txtWebSite.Text = ""
            txtWarrantyDetailLink.Text = ""
            txtAccountCode.Text = ""
            cmbPOSendMethod.SelectedValue = 0
            txtEBusinessAddress.Text = ""
            cmbEBusinessPOFormat.SelectedValue = 0
            cmbEbusinessInvoiceFormat.SelectedValue = 0
            cmbEbusinessDeliverlyNoteFormat.SelectedValue = 0
            txtReturnWindow.Text = ""
            txtCreditNoteLeadTime.Text = ""
            txtStockCreditPeriod.Text = ""
            cmbCommisionQueryMethod.SelectedValue = 0
            txtCommissionQueryEmailAddress.Text = ""
            txtSalestarGlobalID.Text = ""
            txtGenericsupplierCode.Text = ""
            dgvContacts.DataSource = Nothing
            dgvAddress.DataSource = Nothing
            dgvProduct.DataSource = Nothing
            txtCourierLink.Text = ""
            chkVATNotApplicable.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The order matters. The Set calls run first so that anything they write into the DataSets is
    ''' picked up by the GetChanges merges that follow.
    ''' </summary>
    Private Sub Save()
        Try
            Cursor = cSession.BusyMousePointer
            SetSupplier()
            SetSupplierForSupplierType()
            SetPrimaryContact()
            SetPOAddress()
            SetSupplierSite()

            dsChanges = New DataSet
            ' GetChanges returns only rows that were added, modified or deleted, so dsChanges
            ' holds just the pending edits. Its first table comes from the first merge, the
            ' supplier set.
            dsChanges.Merge(dsSupplier.GetChanges)
            dsChanges.Merge(dsContact.GetChanges)
            dsChanges.Merge(dsAddress.GetChanges)
            If dsChanges.GetChanges Is Nothing = False Then
                ' The service's returned DataSet replaces dsSupplier. mbAddressLoaded is then
                ' cleared so the address data counts as not loaded.
                dsSupplier = oWS.SupplierSetupSaveWithTransection(dsChanges.GetChanges, dsOtherContacts, dsProductSupplier, cSession.DealerCode)
                mbAddressLoaded = False
            End If
            If iSupplierID = 0 Then
                ' For a new supplier, the ID assigned on save is taken from the first returned
                ' supplier row. Later loads then use the saved record.
                iSupplierID = dsSupplier.Tables("tblSupplier").Rows(0).Item("SupplierID")
            End If
            ' The form is redisplayed and the contact, address and product lists are reloaded, so
            ' the screen shows what the service returned and not the local edits.
            DisplaySupplierGeneralTab(SupplierID)

            LoadOtherContacts(True)
            LoadAddress()
            LoadProductSupplier(True)
            tcSupplier.SelectedIndex = 0
            Cursor = cSession.NormalMousePointer
            MessageBox.Show("Successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' This is tested after the success message. When the first change row was an insert,
            ' the returned supplier row is copied into the session's cached SupplierList, so the
            ' list includes the new supplier.
            If dsChanges.Tables(0).Rows(0).RowState = DataRowState.Added Then
                cSession.SupplierList.Tables(0).ImportRow(dsSupplier.Tables(0).Rows(0))
            End If
        Catch ex As Exception
            ' The busy cursor set at the start of Save is restored here as well, so it does not
            ' stay on after an error.
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
