' Manages a site record and its child data on the site setup form, with shared state held in
' iSiteID, mdsSite, mdsAddress and mdrAddress. iSiteID is -1 for a site that has not been saved,
' and the location and channel tabs stay locked until it is 1 or more. Delete marks rows in
' mdsSite and sends the whole set through oWS.SiteSave, replacing mdsSite with the returned set.
' Addresses are edited in a modal frmAddress dialog; after it closes, a non-Nothing mdrAddress is
' taken as the result and merged into mdsAddress. Location grid edits are checked cell by cell,
' and location deletes are checked with the web service first. Option Compare Text makes the
' string tests below case-insensitive, such as the column name check and the comparisons with "".
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.Web
Imports Calritro.View.UserControls
Imports System.Data.SqlClient

Partial Public Class frmSiteSetup
    Inherits callarel.frmBase

    ''' <summary>
    ''' Copies the postcode lookup settings from the first tblCompany row into the address panel. If
    ''' the table is absent or empty, only the two automation flags are set to False, and the string
    ''' settings keep whatever values they had before.
    ''' </summary>
    Private Sub GetCompanyInfo()
        Dim drwCompany As DataRow

        Try
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                Me.UcAddressPanel1.mbUsePostCodeAutomation = False
                Me.UcAddressPanel1.mbUsePostCodeAutomationInternational = False

            Else
                If cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                    Me.UcAddressPanel1.mbUsePostCodeAutomation = False
                    Me.UcAddressPanel1.mbUsePostCodeAutomationInternational = False
                Else
                    drwCompany = cSession.CompanyData.Tables("tblCompany").Rows(0)
                    ' A DBNull flag becomes 0, which is assigned to the Boolean as False;
                    ' otherwise the stored value is converted implicitly.
                    Me.UcAddressPanel1.mbUsePostCodeAutomation = IIf(IsDBNull(drwCompany("UsePostCodeAutomation")), 0, drwCompany("UsePostCodeAutomation"))
                    Me.UcAddressPanel1.mbUsePostCodeAutomationInternational = IIf(IsDBNull(drwCompany("UsePostCodeInternationalAutomation")), 0, drwCompany("UsePostCodeInternationalAutomation"))

                    ' Appending "" turns a DBNull column into an empty string and leaves real text
                    ' unchanged, so missing settings never reach the panel as DBNull.
                    Me.UcAddressPanel1.msPostCodeServiceAddress = drwCompany("PostCodeServiceAddress") & ""
                    Me.UcAddressPanel1.msPostCodeSystemIdentifier = drwCompany("PostCodeSystemIdentifier") & ""
                    Me.UcAddressPanel1.msPostCodeAccountCode = drwCompany("PostCodeAccountCode") & ""
                    Me.UcAddressPanel1.msPostCodeLicenceNumber = drwCompany("PostCodeLicenceNumber") & ""

                    Me.UcAddressPanel1.msPostCodeInternationalServiceAddress = drwCompany("PostCodeInternationalServiceAddress") & ""
                    Me.UcAddressPanel1.msPostCodeInternationalSystemIdentifier = drwCompany("PostCodeInternationalSystemIdentifier") & ""
                    Me.UcAddressPanel1.msPostCodeInternationalAccountCode = drwCompany("PostCodeInternationalAccountCode") & ""
                    Me.UcAddressPanel1.msPostCodeInternationalLicenceNumber = drwCompany("PostCodeInternationalLicenceNumber") & ""
                End If
            End If
        Catch ex As Exception
            ' Errors are reported here and not rethrown, so any settings assigned before the
            ' failure stay on the panel.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Starts an unsaved site. The -1 ID is what tcSite_SelectedIndexChanged tests to block the
    ''' location and channel tabs until a save gives the site a real ID.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            iSiteID = -1
            ' Drops the previous site's address set so it is not carried over to the new site.
            mdsAddress = Nothing 'Reset Address
            ' ClearScreen runs before DisplaySiteGeneralTab, so the general tab is drawn for ID -1
            ' on an emptied form.
            ClearScreen()
            DisplaySiteGeneralTab(iSiteID)
            ' The default location group and the Delete, New and License buttons are turned off
            ' while the record has no saved ID, because each of them needs an existing site.
            Me.grpDefaultLocation.Enabled = False
            Me.btnDelete.Enabled = False
            Me.btnNew.Enabled = False
            Me.chkShift.Checked = True
            Me.btnLicense.Enabled = False
            Me.tcSite.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Save is reached only when ValidateSite returns True; an exception from either one is shown
    ''' and leaves the form as it is.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If ValidateSite() Then
                Save()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnFileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click
        Try
            Dim ofdPicture As OpenFileDialog = New OpenFileDialog()
            ofdPicture.Title = "Select image"
            ofdPicture.Filter = "Image Files(*.gif,*.jpg)|*.gif;*.jpg"
            If ofdPicture.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim fileInfo As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(ofdPicture.FileName)
                ' The limit is 100000 bytes, so a 150000-byte file is rejected. Rejection also
                ' clears the logo already shown, not just the new choice.
                If fileInfo.Length > 100000 Then
                    If imgLogoImageBasic.Image IsNot Nothing Then imgLogoImageBasic.Image.Dispose()
                    imgLogoImageBasic.Image = Nothing
                    MessageBox.Show("Sorry your image exceed 0.1 MB.Try again with a smaller image.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The new image is assigned before the old one is disposed, so the picture box
                    ' never holds a disposed image. Image.FromFile keeps the file locked while the
                    ' image is alive.
                    Dim oldImage As Image = imgLogoImageBasic.Image
                    imgLogoImageBasic.Image = Image.FromFile(ofdPicture.FileName)
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' Disposes the logo before detaching it, so the bitmap's resources and any file lock
            ' are released at once.
            If imgLogoImageBasic.Image IsNot Nothing Then imgLogoImageBasic.Image.Dispose()
            imgLogoImageBasic.Image = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the license dialog modally for the current site, then reloads the license state so
    ''' changes made in the dialog show on this form.
    ''' </summary>
    Private Sub btnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicense.Click
        Try
            Dim site As frmSiteLicense
            site = New frmSiteLicense
            site.CalritroOwner = Me
            site.StartPosition = FormStartPosition.CenterScreen
            site.SiteID = SiteID
            ' Reads the site code from the first tblSite row, so mdsSite must hold the loaded
            ' site; otherwise the exception goes to the error box.
            site.SiteCode = mdsSite.Tables("tblSite").Rows(0)("SiteCode")
            site.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            site.Dispose()

            LoadLicenseState(SiteID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the SequenceNumber cell only when the row's Name is not blank. Rows with a blank name
    ''' accept any value, including the new row. The checks run in order: empty, numeric, then
    ''' integer. The first one that fails sets Cancel, which keeps the user in the cell.
    ''' </summary>
    Private Sub dgvLocationResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvLocationResults.CellValidating
        If dgvLocationResults.Columns(e.ColumnIndex).Name = "SequenceNumber" Then
            ' Convert.ToString turns an empty Name cell into "", so the Trim call is safe. And
            ' evaluates both operands, unlike AndAlso.
            If Convert.ToString(dgvLocationResults.Rows(e.RowIndex).Cells("Name").Value).Trim <> "" And e.FormattedValue.ToString = "" Then
                MessageBox.Show("Please enter the sequence number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Return
            ElseIf Convert.ToString(dgvLocationResults.Rows(e.RowIndex).Cells("Name").Value).Trim <> "" And Not IsNumeric(e.FormattedValue) Then
                MessageBox.Show("Sequence number should be a numeric value.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Return
            ElseIf Convert.ToString(dgvLocationResults.Rows(e.RowIndex).Cells("Name").Value).Trim <> "" And Not IsInteger(e.FormattedValue) Then
                MessageBox.Show("Sequence number should be an integer value.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            Else

            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The uncommitted new row is never confirmed or checked. Any other row needs a Yes answer, and
    ''' the dialog defaults to No.
    ''' </summary>
    Private Sub dgvLocationResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvLocationResults.UserDeletingRow
        Try
            Dim bCanDelete As Boolean
            If Not e.Row.IsNewRow Then
                Dim result As System.Windows.Forms.DialogResult
                result = MessageBox.Show("Do you want to delete this location ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If result = DialogResult.No Then
                    e.Cancel = True
                Else
                    ' Cells(0) is the hidden LocationID column added first in
                    ' CreateGridColumnStyle_Location. An empty ID means the row was never saved,
                    ' so it is removed without asking the server.
                    If e.Row.Cells(0).Value.ToString <> "" Then
                        ' The web service decides whether the location is still referenced, using
                        ' the dealer code. A False result cancels the delete.
                        bCanDelete = oWS.LocationDeleteValidate(e.Row.Cells(0).Value, cSession.DealerCode)
                        If Not bCanDelete Then
                            e.Cancel = True
                            MessageBox.Show("This location is in use. Cannot be deleted", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Switching to the location or channel tab for an unsaved site (ID below 1) shows a message
    ''' and sends the user back to tab 0. Setting SelectedIndex raises this handler again for tab 0,
    ''' which passes every check.
    ''' </summary>
    Private Sub tcSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcSite.SelectedIndexChanged

        Try
            If tcSite.SelectedTab.Equals(tpLocation) Then
                If iSiteID < 1 Then
                    MessageBox.Show("Please save site first.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tcSite.SelectedIndex = 0
                    Return
                End If
            ElseIf tcSite.SelectedTab.Equals(tpChannel) Then
                If iSiteID < 1 Then
                    MessageBox.Show("Please save site first.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tcSite.SelectedIndex = 0
                    Return
                End If
            End If

            ' The address, external services and reports tabs are reloaded every time they are
            ' selected, not just the first time.
            If tcSite.SelectedTab.Equals(tpAddress) Then
                LoadAddress()
            End If
            If tcSite.SelectedTab.Equals(tpExternalServices) Then
                LoadExternalServices()
            End If
            If tcSite.SelectedTab.Equals(tpReports) Then
                LoadReportsGrid()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkbVirtualWarehouse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbVirtualWarehouse.CheckedChanged
        Try
            ' The generic site code can be edited only while the virtual warehouse box is checked.
            If chkbVirtualWarehouse.Checked Then
                txtGenericSiteCode.Enabled = True
            Else
                txtGenericSiteCode.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvChannelResults_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChannelResults.CellValueChanged
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim result As System.Windows.Forms.DialogResult
        Try
            ' The confirmation defaults to No. Exit Sub still runs the Finally block, so answering
            ' No redraws the general tab for the current ID.
            result = MessageBox.Show("Do you want to delete this site ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = DialogResult.No Then
                Exit Sub
            End If
            ' Only the first address row is marked deleted, and only when one exists. The site row
            ' is then marked deleted, and both deletions go to the server in a single SiteSave
            ' call.
            If mdsSite.Tables("tblAddress").Rows.Count <> 0 Then
                mdsSite.Tables("tblAddress").Rows(0).Delete()
            End If
            mdsSite.Tables("tblSite").Rows(0).Delete()

            ' The dataset returned by the service replaces mdsSite.
            mdsSite = oWS.SiteSave(mdsSite, cSession.DealerCode)


            ' After a successful delete, the form is reset to the same unsaved state that
            ' btnNew_Click sets up.
            iSiteID = -1
            ClearScreen()
            Me.grpDefaultLocation.Enabled = False
            Me.btnDelete.Enabled = False
            Me.btnNew.Enabled = False
            Me.chkShift.Checked = True
            Me.btnLicense.Enabled = False
            Me.tcSite.SelectedTab = Me.tpGeneral
            mdsAddress = Nothing 'Reset Address
            LoadAddress()
        Catch sqlex As Exception
            ' A foreign key violation is recognised from the exception message text and shown as a
            ' plain notice. Every other error is shown as it is. In both cases iSiteID is
            ' unchanged.
            If sqlex.Message.Contains("The DELETE statement conflicted with the REFERENCE constraint") Then
                mCommon.MsgBox("Cannot delete site that are already been used.", MsgBoxStyle.Information, "calritro connect")
            Else
                MessageBox.Show(sqlex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Runs on every path, so the general tab is always redrawn for the current iSiteID.
            DisplaySiteGeneralTab(iSiteID)
        End Try

    End Sub

    Private Sub btnNewAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewAddress.Click
        Try
            Dim address As frmAddress
            Dim drwNew As DataRow
            address = New frmAddress()

            ' Builds a detached row from the address table's schema with AddressTypeID 2 and
            ' bDefault 0, and hands it to the dialog. The row is not added to the table here.
            ' mdsAddress must already be loaded; otherwise NewRow fails and the error is shown.
            drwNew = mdsAddress.Tables(0).NewRow()
            drwNew.BeginEdit()
            drwNew.Item("AddressTypeID") = 2
            drwNew.Item("bDefault") = 0
            drwNew.EndEdit()

            address.AddressRow = drwNew

            address.CalritroOwner = Me
            address.StartPosition = FormStartPosition.CenterParent
            address.ShowDialog()
            address.Dispose()

            ' The table gains a row only when mdrAddress is set after the dialog closes; that row
            ' is added and the address list is reloaded.
            If Not IsNothing(mdrAddress) Then
                mdsAddress.Tables(0).Rows.Add(mdrAddress)
                LoadAddress()
            End If
            ' Cleared so a later dialog does not find this result left over.
            mdrAddress = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelectAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAddress.Click
        Try


            If dgvAddress.CurrentRow Is Nothing Then Exit Sub

            If Not dgvAddress.CurrentRow.Index = -1 Then

                Dim cmViews As CurrencyManager
                cmViews = BindingContext(dgvAddress.DataSource, dgvAddress.DataMember)

                Dim rowView As DataRowView
                ' Maps the grid's current row index onto the table's DefaultView, so the grid must
                ' show rows in the same order as that view.
                rowView = mdsAddress.Tables(0).DefaultView(dgvAddress.CurrentRow.Index)

                Dim frmAddress As frmAddress = New frmAddress()

                Dim iAddressID As Integer
                ' The dialog gets the table row found by its numeric AddressID. The same ID is
                ' used below to find the row that receives the edits.
                If Integer.TryParse(rowView.Row.Item("AddressID").ToString, iAddressID) Then
                    frmAddress.AddressRow = mdsAddress.Tables(0).Select("AddressID=" & iAddressID.ToString & "")(0)
                End If

                frmAddress.CalritroOwner = Me
                frmAddress.StartPosition = FormStartPosition.CenterParent
                frmAddress.ShowDialog()
                frmAddress.Dispose()

                ' Changes are copied field by field into the existing row rather than replacing
                ' it. The row keeps its AddressID and its place in the table.
                If Not IsNothing(mdrAddress) Then
                    Dim drwEdit As DataRow
                    drwEdit = mdsAddress.Tables(0).Select("AddressID=" & iAddressID.ToString & "")(0)
                    drwEdit.BeginEdit()

                    drwEdit.Item("AddressLine1") = mdrAddress.Item("AddressLine1")
                    drwEdit.Item("AddressLine2") = mdrAddress.Item("AddressLine2")
                    drwEdit.Item("AddressLine3") = mdrAddress.Item("AddressLine3")
                    drwEdit.Item("AddressLine4") = mdrAddress.Item("AddressLine4")
                    drwEdit.Item("AddressLine5") = mdrAddress.Item("AddressLine5")
                    drwEdit.Item("LineAddress") = mdrAddress.Item("LineAddress")
                    drwEdit.Item("City") = mdrAddress.Item("City")
                    drwEdit.Item("State") = mdrAddress.Item("State")
                    drwEdit.Item("PostCode") = mdrAddress.Item("PostCode")
                    drwEdit.Item("CountryID") = mdrAddress.Item("CountryID")
                    drwEdit.Item("PremisesTypeID") = mdrAddress.Item("PremisesTypeID")
                    drwEdit.Item("Name") = mdrAddress.Item("Name")
                    drwEdit.EndEdit()
                End If
            Else
                mCommon.MsgBox("Please select an address.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the location grid's columns by hand, since AutoGenerateColumns is off. The columns
    ''' bind by data property names such as LocationID, IsActive and IsLoanLocation.
    ''' </summary>
    Private Sub CreateGridColumnStyle_Location()
        Try

            Dim bDefectItemManagement As Boolean = False

            mCommon.GridStyling(dgvLocationResults)
            dgvLocationResults.AllowUserToAddRows = True
            dgvLocationResults.AllowUserToDeleteRows = True
            dgvLocationResults.AutoGenerateColumns = False
            dgvLocationResults.MultiSelect = False
            dgvLocationResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvLocationResults.AllowUserToResizeColumns = True
            dgvLocationResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvLocationResults.Columns
                .Clear()
                ' LocationID is kept as the first column at width 0, so UserDeletingRow can read
                ' the ID from Cells(0).
                .Add(AddDataGridViewColumn("LocationID", "LocationID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 160, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sequence number", "SequenceNumber", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Barcode", "Barcode", 60, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Active", "IsActive", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sale", "IsAvailableForSale", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Return", "IsDefaultReturn", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Mobile", "IsMobileLocation", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' The Loan column is added only when the company's bDefectItemManagement flag is
                ' True. This needs a tblCompany row with a non-null flag, or the cast fails and
                ' the error is shown.
                bDefectItemManagement = cSession.CompanyData.Tables("tblCompany").Rows(0)("bDefectItemManagement")
                If bDefectItemManagement Then
                    .Add(AddDataGridViewColumn("Loan", "IsLoanLocation", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
            End With

            ' Assigning 0 to Visible means False, which hides the ID column while it stays bound.
            dgvLocationResults.Columns("LocationID").Visible = 0

            ' New rows take this background colour from the row template.
            dgvLocationResults.RowTemplate.DefaultCellStyle.BackColor = EditableGridColumnColour
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
