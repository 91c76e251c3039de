' Handles the buttons, checkboxes and links of a supplier setup form and fills its lookup
' dropdowns. Contacts, addresses, products, volume bonus groups and delivery address length are
' edited in modal child forms. Those forms receive the form's shared datasets or its current
' iSupplierID, and the contact and address grids are rebound only when the child returns OK. The
' selected grid row is read through the form's BindingContext CurrencyManager. Most lookup lists
' come from Common.oWS calls keyed by cSession.DealerCode, and most get a "<<Not Set>>" row with
' ID 0 at the top. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Windows.Forms
Imports Calritro.View.Presenter.Commercial
Imports System.IO

Partial Public Class frmSupplierSetup : Inherits frmBase

#Region "Contacts"

   ''' <summary>
   ''' Opens the contact editor for a new contact, passing dsOtherContacts so the child form works
   ''' on the same dataset this form's contact grid shows.
   ''' </summary>
   Private Sub btnNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewContact.Click

      Try
         Dim oContactNew As New frmContactNew(dsOtherContacts)

         oContactNew.SalestarOwner = Me

         oContactNew.StartPosition = FormStartPosition.CenterParent
         ' The temporary ID assigned next is minus (row count + 1). With 0 rows it is -1, and with
         ' 2 rows it is -3, so it is always negative.
         oContactNew.OwnerID = iSupplierID

         'set a temporary negative contactid
         oContactNew.ContactID = (dsOtherContacts.Tables("Contact").Rows.Count * -1) - 1

         ' The grid is rebound only on OK, so a cancelled dialog leaves it as it was. A form shown
         ' with ShowDialog is not disposed when it closes, which is why Dispose is called
         ' explicitly afterwards.
         If oContactNew.ShowDialog = Windows.Forms.DialogResult.OK Then
            BindContactGrid()
         End If
         oContactNew.Dispose()

      Catch ex As Exception
         mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      End Try

   End Sub

   ''' <summary>
   ''' Opens the same contact editor as the new-contact path, but with the ContactID taken from the
   ''' selected grid row so it edits that contact.
   ''' </summary>
   Private Sub btnSelectContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContact.Click

      Try

         ' Returning on an empty grid avoids reading CurrentRow and the binding's Current position
         ' when there is no row.
         If dgvContacts.RowCount = 0 Then Return

         If dgvContacts.CurrentRow.Index <> -1 Then

            Dim pCurrency As CurrencyManager
            ' The CurrencyManager for the grid's DataSource tracks the grid's selected row, and
            ' its Current is cast to a DataRowView. This relies on the DataSource being a DataView
            ' or DataTable.
            pCurrency = Me.BindingContext.Item(dgvContacts.DataSource)
            Dim drv As DataRowView = pCurrency.Current

            Dim oContactNew As New frmContactNew(dsOtherContacts)
            oContactNew.SalestarOwner = Me
            oContactNew.OwnerID = iSupplierID
            oContactNew.StartPosition = FormStartPosition.CenterParent

            oContactNew.ContactID = drv("ContactID")
            If oContactNew.ShowDialog = Windows.Forms.DialogResult.OK Then
               BindContactGrid()

            End If
            oContactNew.Dispose()
         Else
            Exit Sub
         End If


      Catch ex As Exception
         mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      End Try

   End Sub

#End Region

#Region "Address"
   ''' <summary>
   ''' Opens the address editor for a new address on dsAddress, keyed by iContactID rather than
   ''' iSupplierID.
   ''' </summary>
   Private Sub btnNewAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewAddress.Click

      Try

         Dim oAddressNew As New frmAddressNew(dsAddress)

         oAddressNew.SalestarOwner = Me
         oAddressNew.StartPosition = FormStartPosition.CenterParent
         oAddressNew.ContactID = iContactID
         oAddressNew.ObjectTypeID = 3 'Supplier
         'set temporary minus addressid

         oAddressNew.AddressID = (dsAddress.Tables("tblAddress").Rows.Count * -1) - 1

         ' The AddressID set above uses the same scheme as contacts, based on tblAddress rows: 1
         ' existing row gives -2. The address grid is rebound only when the editor returns OK.
         If oAddressNew.ShowDialog() = DialogResult.OK Then
            BindAddressGrid()
         End If
         oAddressNew.Dispose()

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   ''' <summary>
   ''' Edits the selected address. Unlike the new-address path, it also passes
   ''' PurchaseOrderAddressID as POAddressID.
   ''' </summary>
   Private Sub btnSelectAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAddress.Click

      Try
         ' Unlike the contact handler, this method has no CurrentRow index check, only the
         ' empty-grid guard.
         If dgvAddress.RowCount = 0 Then Return

         Dim pCurrency As CurrencyManager
         pCurrency = Me.BindingContext.Item(dgvAddress.DataSource)
         Dim drv As DataRowView = pCurrency.Current


         Dim oAddressNew As New frmAddressNew(dsAddress)
         oAddressNew.SalestarOwner = Me
         oAddressNew.ContactID = iContactID
         oAddressNew.POAddressID = PurchaseOrderAddressID
         oAddressNew.ObjectTypeID = 3 'Supplier
         oAddressNew.StartPosition = FormStartPosition.CenterParent

         oAddressNew.AddressID = drv("AddressID")

         If oAddressNew.ShowDialog = Windows.Forms.DialogResult.OK Then
            BindAddressGrid()

         End If
         oAddressNew.Dispose()


      Catch ex As Exception
         mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      End Try


   End Sub

   ''' <summary>
   ''' Looks up an address by post code and copies the first match into the address text boxes.
   ''' </summary>
   Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
      Try
         If txtPostCode.Text.Trim = vbNullString Then
            mCommon.MsgBox("Please enter post code.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
            Exit Sub
         End If

         ' Appending vbNullString turns a Nothing setting into an empty string, so one comparison
         ' catches both a missing and a blank service address.
         If CStr(msPostCodeServiceAddress & vbNullString) = vbNullString Then
            mCommon.MsgBox("Post code service URL is missing.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
            Exit Sub
         End If


         ' When post code automation is off, the method ends here with no message after the two
         ' checks pass.
         If mbUsePostCodeAutomation Then

            Dim oFrmAddressSearch As frmAddressSearch = New frmAddressSearch
            With oFrmAddressSearch
               .Postcode = txtPostCode.Text
               .PostCodeAccountCode = msPostCodeAccountCode
               .PostCodeLicenceNumber = msPostCodeLicenceNumber
               .PostCodeServiceAddress = msPostCodeServiceAddress
               .PostCodeSystemIdentifier = msPostCodeSystemIdentifier
               .SalestarOwner = Me
               ' The dialog result is ignored; AddressDataSet is inspected however the search form
               ' was closed.
               .ShowDialog()
               If Not .AddressDataSet Is Nothing Then
                  If Not .AddressDataSet.Tables(0) Is Nothing Then
                     ' Only row 0 of table 0 is used, even if several addresses match. Appending
                     ' vbNullString makes a DBNull column come out as an empty string instead of
                     ' raising an error.
                     If .AddressDataSet.Tables(0).Rows.Count > 0 Then
                        Dim r As DataRow = .AddressDataSet.Tables(0).Rows(0)
                        txtPostCode.Text = r("PostCode") & vbNullString
                        txtAddressLine1.Text = r("Line1") & vbNullString
                        txtAddressLine2.Text = r("Line2") & vbNullString
                        txtAddressLine3.Text = r("Line3") & vbNullString
                        txtAddressLine4.Text = r("Line4") & vbNullString
                        txtCity.Text = r("PostTown") & vbNullString
                        txtState.Text = r("County") & vbNullString
                     Else
                        ' When table 0 has no rows, column 1 of the first row in table 1 is shown
                        ' as a message.
                        If Not .AddressDataSet.Tables(1) Is Nothing Then
                           If .AddressDataSet.Tables(1).Rows.Count > 0 Then
                              mCommon.MsgBox(.AddressDataSet.Tables(1).Rows(0).Item(1).ToString(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                           End If
                        End If
                     End If
                  End If
               End If

            End With


            ' The search form is disposed only inside the automation branch, which is the only
            ' place it is created.
            oFrmAddressSearch.Dispose()
         End If
      Catch ex As Exception
         mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      End Try

   End Sub

#End Region

#Region "General Tab Control"

   ''' <summary>
   ''' Picks a .gif or .jpg logo and limits it to 100000 bytes.
   ''' </summary>
   Private Sub btnFileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click

      Try

         Dim obs As New OpenFileDialog()
         obs.Title = "Select image"
         obs.Filter = "Image Files(*.gif,*.jpg)|*.gif;*.jpg"
         If obs.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim file As FileInfo
            file = My.Computer.FileSystem.GetFileInfo(obs.FileName)
            ' A 150000-byte file fails this check. In that case any logo already shown is also
            ' cleared and disposed, not kept.
            If file.Length > 100000 Then
               Dim oTooLargeOld As Image = pbxLogo.Image
               pbxLogo.Image = Nothing
               If oTooLargeOld IsNot Nothing Then oTooLargeOld.Dispose()
               MessageBox.Show("Sorry your image exceed 0.1 MB.Try again with a smaller image.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
               Return

            End If
            ' The new image is assigned before the old one is disposed, so the PictureBox never
            ' holds a disposed image.
            Dim oOldImage As Image = pbxLogo.Image
            pbxLogo.Image = Image.FromFile(obs.FileName)
            If oOldImage IsNot Nothing Then oOldImage.Dispose()
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try


   End Sub

   ''' <summary>
   ''' Detaches the logo from the PictureBox before disposing it, the same order as the file search
   ''' handler.
   ''' </summary>
   Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

      Try
         Dim oRemovedImage As Image = pbxLogo.Image
         pbxLogo.Image = Nothing
         If oRemovedImage IsNot Nothing Then oRemovedImage.Dispose()

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   ''' <summary>
   ''' Resets the form for entering a new supplier.
   ''' </summary>
   Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

      Try

         Me.Text = mCommon.TranslateText("supplier")
         ' Both IDs are zeroed before ClearScreen and DisplaySupplierGeneralTab run, so those
         ' calls see 0 rather than the previous supplier's IDs.
         iSupplierID = 0
         PurchaseOrderAddressID = 0

         ClearScreen()

         ' The three child datasets are dropped, so the previous supplier's addresses and contacts
         ' are not passed to the next editor.
         dsAddress = Nothing
         dsContact = Nothing
         dsOtherContacts = Nothing

         DisplaySupplierGeneralTab(iSupplierID)

         ' The New button stays disabled; it is not re-enabled here.
         btnNew.Enabled = False


         ' A new supplier defaults to active and opens on the first tab.
         chkActive.Checked = True
         tcSupplier.SelectedIndex = 0

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub


#End Region

#Region "Product Tab"

   ''' <summary>
   ''' The product search form edits dsProductSupplier directly, so there is no OK check or rebind.
   ''' The editable styling is reapplied afterwards whatever the outcome.
   ''' </summary>
   Private Sub btnAddProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
      Try
         Dim f As New frmProductSearchNew(dsProductSupplier)
         f.SalestarOwner = Me
         f.StartPosition = FormStartPosition.CenterParent
         f.SupplierID = iSupplierID
         f.ShowDialog()
         f.Dispose()
         mCommon.GridStylingSetEditableColor(dgvProduct)
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

#End Region

   ''' <summary>
   ''' Keeps the window caption as the translated "supplier" plus the typed name. Errors are
   ''' swallowed so typing is never interrupted.
   ''' </summary>
   Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
      Try
         Me.Text = mCommon.TranslateText("supplier") + " - " & txtName.Text
      Catch ex As Exception

      End Try
   End Sub

#Region "Volume Bonus"
   ''' <summary>
   ''' Opens the volume bonus group editor with group -1 and the current supplier. The grid is not
   ''' rebound here afterwards.
   ''' </summary>
   Private Sub btnNewVolumeBonus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewVolumeBonus.Click
      Try

         Dim f As New frmVolumeBonusGroup
         f.SalestarOwner = Me
         f.VolumeBonusGroup = -1
         f.SupplierID = iSupplierID
         f.StartPosition = FormStartPosition.CenterParent
         f.ShowDialog()
         f.Dispose()

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub
   ''' <summary>
   ''' Opens the selected volume bonus group by its VolumeBonusGroupID after the same empty-grid
   ''' guard used for addresses.
   ''' </summary>
   Private Sub btnSelectVolumeBonus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectVolumeBonus.Click
      Try
         If dgvVolumeBonus.RowCount = 0 Then Return
         Dim pCurrency As CurrencyManager
         pCurrency = Me.BindingContext.Item(dgvVolumeBonus.DataSource)
         Dim drv As DataRowView = pCurrency.Current
         Dim f As New frmVolumeBonusGroup
         f.SalestarOwner = Me
         f.VolumeBonusGroup = drv("VolumeBonusGroupID")
         f.SupplierID = iSupplierID
         f.StartPosition = FormStartPosition.CenterParent
         f.ShowDialog()
         f.Dispose()


      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub
#End Region

   ''' <summary>
   ''' Filters the product grid to rows where bActive = 1, or clears the filter. This and the search
   ''' button write the same RowFilter, so each replaces the other's filter.
   ''' </summary>
   Private Sub chkDisplayOnlyActiveProductSupplier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayOnlyActiveProductSupplier.CheckedChanged
      Try
         If dgvProduct.DataSource Is Nothing Then Return
         If chkDisplayOnlyActiveProductSupplier.CheckState = CheckState.Checked Then
            CType(dgvProduct.DataSource, DataView).RowFilter = "bActive=1"
         Else
            CType(dgvProduct.DataSource, DataView).RowFilter = ""

         End If
         mCommon.GridStylingSetEditableColor(dgvProduct)
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub
   Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
      Try
         If dgvProduct.DataSource Is Nothing Then Return
         ' Single quotes are doubled for the filter expression. Searching O'Neil gives ProductName
         ' Like '%O''Neil%', and an empty search gives '%%', which matches every non-null name.
         CType(dgvProduct.DataSource, DataView).RowFilter = "ProductName Like '%" & txtSearch.Text.Replace("'", "''") & "%'"
         mCommon.GridStylingSetEditableColor(dgvProduct)
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ' Direct Access
   Private Sub chkAllowDirectAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowDirectAccess.CheckedChanged

      ' The employee dropdown can be used only while direct access is allowed.
      If chkAllowDirectAccess.Checked Then
         cmbEmployee.Enabled = True
      Else
         cmbEmployee.Enabled = False

      End If

   End Sub

   ''' <summary>
   ''' ListSupplierType has no handler of its own. If it fails, the three lists after it are skipped
   ''' and a single message is shown here.
   ''' </summary>
   Private Sub LoadGeneralTabLookup()
      Try
         ListSupplierType()
         ListSupplierCategory()
         ListTitle()
         ListCountry()

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' ListSendMethod runs first and has no handler of its own, so its failure skips the file
   ''' format, send method and employee lists.
   ''' </summary>
   Private Sub LoadAdvancedTabLookup()
      Try
         ListSendMethod()
         ListFileFormat()
         ListPOSendMethod()
         ListEmployee()

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

#Region "General Tab Dropdowns"

   ''' <summary>
   ''' Fills the checked list with cListItems that pair each type name with its SupplierTypeID. The
   ''' list is cleared first so reloading does not duplicate entries.
   ''' </summary>
   Private Sub ListSupplierType()
      Dim dt As DataTable = Common.oWS.SupplierTypeList(-1, cSession.DealerCode).Tables("tblSupplierType")

      chkSupplierType.Items.Clear()
      For Each dr As DataRow In dt.Rows
         Dim sText As String = dr("Name")

         Dim item As New cListItems(sText, dr("SupplierTypeID"))
         chkSupplierType.Items.Add(item)
      Next

   End Sub

   ''' <summary>
   ''' A "&lt;&lt;Not Set&gt;&gt;" row with ID 0 is inserted at index 0, so it is the first entry
   ''' and 0 is the value when no category is chosen.
   ''' </summary>
   Private Sub ListSupplierCategory()

      Try
         Dim oTable As DataTable = Common.oWS.SupplierCategoryList(cSession.DealerCode).Tables("tblSupplierCategory")
         Dim drNewRow As DataRow = oTable.NewRow()
         drNewRow("SupplierCategoryID") = 0
         drNewRow("Name") = mCommon.TranslateText("<<Not Set>>")
         oTable.Rows.InsertAt(drNewRow, 0)
         With Me.cmbSupplierCategory
            .DataSource = oTable.DefaultView
            .DisplayMember = "Name"
            .ValueMember = "SupplierCategoryID"

         End With
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Unlike the other dropdowns, titles get no "&lt;&lt;Not Set&gt;&gt;" row.
   ''' </summary>
   Private Sub ListTitle()
      Try
         Dim oTable As DataTable = Common.oWS.TitleList(0, cSession.DealerCode).Tables("tblTitle")

         With Me.cmbTitle
            .DataSource = oTable.DefaultView
            .DisplayMember = "TitleName"
            .ValueMember = "TitleID"
         End With

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' The session's country table is copied, so inserting or renaming rows here does not change
   ''' cSession.CountryList.
   ''' </summary>
   Private Sub ListCountry()
      Dim oTable As DataTable = cSession.CountryList.Tables("tblCountry").Copy
      ' If an ID 0 row already exists, it is renamed to the translated "<<Not Set>>". Otherwise
      ' one is inserted at the top, so there is exactly one such row either way.
      If oTable.Select("CountryID=0").Length = 0 Then
         Dim drNewRow As DataRow = oTable.NewRow()
         drNewRow("CountryID") = 0
         drNewRow("Name") = mCommon.TranslateText("<<Not Set>>")
         oTable.Rows.InsertAt(drNewRow, 0)
      Else
         oTable.Select("CountryID=0")(0)("Name") = mCommon.TranslateText("<<Not Set>>")
      End If
      With Me.cmbCountry
         .DataSource = oTable.DefaultView
         .DisplayMember = "Name"
         .ValueMember = "CountryID"
      End With
   End Sub

   ''' <summary>
   ''' Fills the commission query method dropdown. It has no error handler and relies on its caller
   ''' to catch errors.
   ''' </summary>
   Private Sub ListSendMethod()

      Dim oTable As DataTable = Common.oWS.SendMethodList(0, cSession.DealerCode).Tables("tblSendMethod")
      Dim drNewRow As DataRow = oTable.NewRow()
      drNewRow("SendMethodID") = 0
      drNewRow("Name") = mCommon.TranslateText("<<Not Set>>")
      oTable.Rows.InsertAt(drNewRow, 0)

      With Me.cmbCommisionQueryMethod
         .DataSource = oTable.DefaultView
         .DisplayMember = "Name"
         .ValueMember = "SendMethodID"
      End With
   End Sub

   ''' <summary>
   ''' Fills three format dropdowns from one service call, each with the "&lt;&lt;Not Set&gt;&gt;"
   ''' row at the top.
   ''' </summary>
   Private Sub ListFileFormat()
      Try

         Dim oTable As DataTable = Common.oWS.FileFormatList(-1, cSession.DealerCode).Tables("tblFileFormat")
         Dim drNewRow As DataRow = oTable.NewRow()
         drNewRow("FileFormatID") = 0
         drNewRow("Name") = mCommon.TranslateText("<<Not Set>>")
         oTable.Rows.InsertAt(drNewRow, 0)
         With Me.cmbEBusinessPOFormat
            .DataSource = oTable.DefaultView
            .DisplayMember = "Name"
            .ValueMember = "FileFormatID"
         End With

         ' Each dropdown gets its own copy of the table. Bound to the same list in one
         ' BindingContext, the three combos would share a position and change together.
         Dim oTable1 As DataTable = oTable.Copy
         With Me.cmbEbusinessInvoiceFormat
            .DataSource = oTable1.DefaultView
            .DisplayMember = "Name"
            .ValueMember = "FileFormatID"
         End With

         Dim oTable2 As DataTable = oTable.Copy
         With Me.cmbEbusinessDeliverlyNoteFormat
            .DataSource = oTable2.DefaultView
            .DisplayMember = "Name"
            .ValueMember = "FileFormatID"
         End With

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Unlike the other lists, the table itself is bound rather than its DefaultView, and the first
   ''' table returned is used by index.
   ''' </summary>
   Private Sub ListPOSendMethod()

      Try
         Dim oTable As DataTable = Common.oWS.CommunicationTypeList(0, cSession.DealerCode).Tables(0)
         Dim drNewRow As DataRow = oTable.NewRow()
         drNewRow("CommunicationTypeID") = 0
         drNewRow("Name") = mCommon.TranslateText("<<Not Set>>")
         oTable.Rows.InsertAt(drNewRow, 0)
         With Me.cmbPOSendMethod
            .DataSource = oTable
            .DisplayMember = "Name"
            .ValueMember = "CommunicationTypeID"
         End With

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' The placeholder row also sets FunctionID to 0, besides the EmployeeID value and the UserName
   ''' display text.
   ''' </summary>
   Private Sub ListEmployee()

      Try
         Dim oTable As DataTable = Common.oWS.ListEmployee(cSession.DealerCode, 219).Tables(0)
         Dim drNewRow As DataRow = oTable.NewRow()
         drNewRow("FunctionID") = 0
         drNewRow("EmployeeID") = 0
         drNewRow("UserName") = mCommon.TranslateText("<<Not Set>>")
         oTable.Rows.InsertAt(drNewRow, 0)
         With Me.cmbEmployee
            .DataSource = oTable
            .DisplayMember = "UserName"
            .ValueMember = "EmployeeID"
         End With

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub


   ''' <summary>
   ''' Checks whether the chosen employee is already allocated to a supplier. If so, column 2 of the
   ''' first returned row is shown, and the selection reverts.
   ''' </summary>
   Private Sub cmbEmployee_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmployee.SelectionChangeCommitted

      Try
         dsSupplier1 = New DataSet

         dsSupplier1 = Common.oWS.ValidateEmployeeforSupplier(cSession.DealerCode, CInt(cmbEmployee.SelectedValue))

         If dsSupplier1.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("Selected Employee has already been allocated for Supplier ''" + dsSupplier1.Tables(0).Rows(0).Item(2).ToString() + "''", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reverts to the loaded supplier's DirectAccessEmployeeID, using 0 for DBNull, or to 0
            ' when no supplier row is loaded. The value 0 selects the "<<Not Set>>" entry.
            If dsSupplier.Tables("tblSupplier").Rows.Count > 0 Then
               Dim dr As DataRow = dsSupplier.Tables("tblSupplier").Rows(0)
               cmbEmployee.SelectedValue = IIf(IsDBNull(dr("DirectAccessEmployeeID")) = True, 0, dr("DirectAccessEmployeeID"))
            Else
               cmbEmployee.SelectedValue = 0
            End If
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   ''' <summary>
   ''' Opens the delivery address length form for the current supplier ID.
   ''' </summary>
   Private Sub lnkDeliveryAddressLength_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeliveryAddressLength.LinkClicked

      Try
         Dim f As New frmDeliveryAddressLength
         f.SalestarOwner = Me
         f.StartPosition = FormStartPosition.CenterParent
         f.SuplierID = iSupplierID
         f.ShowDialog()
         f.Dispose()
      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

#End Region

End Class
