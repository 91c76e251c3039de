' Edits a site record: it checks the site's fields and address, asks the web service whether the
' code or name is already in use, and, for an existing site, checks its locations. ValidateSite
' first calls LocationSave, which writes the default-location combo selections into the rows of
' mdsSiteLocation and returns only the changed rows. LocationSave reports failure through
' mbLocationSaveFailed, so that flag must be read right after the call. The integration-type
' buttons open frmExternalSupplier on dsExternalSupplier and mdsSite. With Option Compare Text,
' every string "=" and "<>" in the file ignores case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSiteSetup
    Inherits frmBase

#Region " Properties "
    ''' <summary>
    ''' Handed to each frmExternalSupplier dialog as CurrentSite, so add and edit dialogs work on
    ''' the same DataSet instance.
    ''' </summary>
    Private mdsSite As New DataSet
    ''' <summary>
    ''' Replaced on every CheckTypeofInvoice call, so it holds only the latest service result.
    ''' </summary>
    Private dsSystemSetUp As New DataSet
    ''' <summary>
    ''' Set by LocationSave so its caller can tell a failure from a Nothing result that means no
    ''' rows changed.
    ''' </summary>
    Private mbLocationSaveFailed As Boolean

#End Region

#Region " Functions "

    ''' <summary>
    ''' Returns True only after every check passes, and each failing check shows its own message.
    ''' Site fields are checked first, then the address, then uniqueness through the service, then
    ''' the invoice text, and for a saved site (iSiteID &gt; 0) the location rows. Any exception is
    ''' shown and gives False.
    ''' </summary>
    Private Function ValidateSite() As Boolean
        Try
            ' A whole value of a single apostrophe is rejected below, but an apostrophe inside a
            ' longer name such as "O'Neil" passes.
            If txtSiteName.Text.Trim = "" Then
                MessageBox.Show("Please enter site name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf txtSiteName.Text.Trim = "'" Then
                MessageBox.Show("Please enter Valid site name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf txtSiteCode.Text.Trim = "" Then
                MessageBox.Show("Please enter site code.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf txtSiteCode.Text.Trim = "'" Then
                MessageBox.Show("Please enter Valid site code.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf txtMargin.Text.Trim <> "" AndAlso Not IsNumeric(txtMargin.Text.Trim) Then
                MessageBox.Show("Margin should be a numaric value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf txtSquareFoot.Text.Trim <> "" AndAlso Not IsNumeric(txtSquareFoot.Text.Trim) Then
                MessageBox.Show("Squarefoot should be a numaric value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' These two normalisations run before the address and duplicate checks, so they change
            ' the form even when validation later fails.
            If txtMargin.Text.Trim = "" Then
                txtMargin.Text = "0"
            End If

            If chkbVirtualWarehouse.Checked = False Then
                txtGenericSiteCode.Text = ""
            End If

            ' These four address fields are the ones made visible in the constructor, together
            ' with other optional lines.
            If UcAddressPanel1.txtPostCode.Text.Trim = "" Then
                MessageBox.Show("Please enter post code.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf UcAddressPanel1.txtAddressLine1.Text.Trim = "" Then
                MessageBox.Show("Please enter house number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf UcAddressPanel1.txtAddressLine4.Text.Trim = "" Then
                MessageBox.Show("Please enter street name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf UcAddressPanel1.txtCity.Text.Trim = "" Then
                MessageBox.Show("Please enter city.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim isSiteExist As Boolean
            ' Passes the current iSiteID with the trimmed code and name, so the uniqueness result
            ' depends on the service's handling of that id.
            isSiteExist = oWS.CheckSiteName(iSiteID, Trim(txtSiteCode.Text), Trim(txtSiteName.Text), cSession.DealerCode)
            If isSiteExist = True Then
                MessageBox.Show("Site code or name already exists. ", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False

            End If

            ' Not trimmed, so text of only spaces counts as entered. The check box also enables or
            ' disables this text box in its CheckedChanged handler.
            If chkTextToAppearOnInvoice.Checked = True AndAlso txtTextOnInvoice.Text = String.Empty Then
                MessageBox.Show("Please enter text which needs to appear on invoice", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTextOnInvoice.Focus()
                Return False
            End If


            ' New sites (iSiteID of 0 or less) skip LocationSave and all location-row checks.
            If iSiteID > 0 Then
                Dim dtEdit As New DataTable
                Dim drEdit As DataRow
                ' This call writes the combo selections into the rows and returns only the changed
                ' rows. It returns Nothing when nothing changed, which skips the checks below, or
                ' when it failed, which stops validation.
                dtEdit = LocationSave()
                If mbLocationSaveFailed Then Return False
                If Not IsNothing(dtEdit) Then

                    ' Each row can fail several rules, but only the first failure is reported
                    ' because each failure returns at once.
                    For Each drEdit In dtEdit.Rows
                        If drEdit.RowState = DataRowState.Modified Then
                            ' Or and And evaluate every operand, so a DBNull in any of these flag
                            ' columns raises an exception, and the outer Catch turns it into a
                            ' message and False.
                            If (drEdit("isDefault") = True Or drEdit("isDefaultSaleReturn") = True Or drEdit("isDefaultGRNReceive") = True Or drEdit("isDefaultGRNReturn") = True) And drEdit("isActive") = False Then
                                MessageBox.Show("Default location(s) should be active", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tcSite.SelectedIndex = 3
                                Return False
                            End If
                        End If


                        If drEdit.RowState = DataRowState.Modified Then
                            If drEdit("isRentalLocation") = True And drEdit("isActive") = False Then
                                MessageBox.Show("Rental location should be active", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tcSite.SelectedIndex = 3
                                Return False
                            End If
                        End If

                        If drEdit.RowState = DataRowState.Modified Then
                            ' Rental is exclusive: for example, a row with isRentalLocation True
                            ' and isMobileLocation True fails even when isAvailableForSale is
                            ' False.
                            If drEdit("isRentalLocation") = True And (drEdit("isAvailableForSale") = True Or drEdit("isDefaultReturn") = True Or drEdit("isMobileLocation") = True) Then
                                MessageBox.Show("Rental location cannot be a sale location/return location/mobile location", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tcSite.SelectedIndex = 3
                                Return False
                            End If
                        End If

                        ' Added rows are checked only for name and sequence number, because the
                        ' flag rules above apply to Modified rows alone.
                        If drEdit.RowState = DataRowState.Added Or drEdit.RowState = DataRowState.Modified Then
                            If drEdit("Name").ToString.Trim = "" Then
                                MessageBox.Show("Name cannot be blank.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tcSite.SelectedIndex = 3
                                Return False
                            ElseIf drEdit("SequenceNumber").ToString.Trim = "" Then
                                MessageBox.Show("Please enter the sequence number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            ElseIf IIf(IsDBNull(drEdit("SequenceNumber")), "", drEdit("SequenceNumber").ToString.Trim) = "" Then
                                MessageBox.Show("Please enter the sequence number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            ElseIf Not IsNumeric(IIf(IsDBNull(drEdit("SequenceNumber")), "", drEdit("SequenceNumber").ToString.Trim)) Then
                                MessageBox.Show("Sequence number should be a numeric value.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            ElseIf Not IsInteger(IIf(IsDBNull(drEdit("SequenceNumber")), "", drEdit("SequenceNumber").ToString.Trim)) Then
                                MessageBox.Show("Sequence number should be an integer value.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                        End If

                    Next
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deleted rows are skipped because reading their fields throws. Existing rows have six flags
    ''' synced to six combo boxes: a flag is written only when it differs, so rows already matching
    ''' stay Unchanged and drop out of GetChanges. Added rows keep their flags and get SiteID and
    ''' the logged-in employee as inserting and updating user.
    ''' </summary>
    Private Function LocationSave() As DataTable
        Try
            mbLocationSaveFailed = False
            Dim drLocation As DataRow
            For Each drLocation In mdsSiteLocation.Tables("tblLocation").Rows

                If (drLocation.RowState <> DataRowState.Deleted) And (drLocation.RowState <> DataRowState.Added) Then
                    ' Example: cmbSaleLocation.SelectedValue is 7. The row with LocationID 7 and
                    ' isDefault False becomes True, and a row with LocationID 3 and isDefault True
                    ' becomes False.
                    If cmbSaleLocation.SelectedValue = drLocation("LocationID") AndAlso drLocation("isDefault") = False Then
                        drLocation("isDefault") = True
                    ElseIf cmbSaleLocation.SelectedValue <> drLocation("LocationID") AndAlso drLocation("isDefault") = True Then
                        drLocation("isDefault") = False
                    End If
                    If cmbSaleReturnLocation.SelectedValue = drLocation("LocationID") AndAlso drLocation("isDefaultSaleReturn") = False Then
                        drLocation("isDefaultSaleReturn") = True
                    ElseIf cmbSaleReturnLocation.SelectedValue <> drLocation("LocationID") AndAlso drLocation("isDefaultSaleReturn") = True Then
                        drLocation("isDefaultSaleReturn") = False
                    End If
                    If cmbGRNReceiveLocation.SelectedValue = drLocation("LocationID") AndAlso drLocation("isDefaultGRNReceive") = False Then
                        drLocation("isDefaultGRNReceive") = True
                    ElseIf cmbGRNReceiveLocation.SelectedValue <> drLocation("LocationID") AndAlso drLocation("isDefaultGRNReceive") = True Then
                        drLocation("isDefaultGRNReceive") = False
                    End If

                    If cmbGRNReturnLocation.SelectedValue = drLocation("LocationID") AndAlso drLocation("isDefaultGRNReturn") = False Then
                        drLocation("isDefaultGRNReturn") = True
                    ElseIf cmbGRNReturnLocation.SelectedValue <> drLocation("LocationID") AndAlso drLocation("isDefaultGRNReturn") = True Then
                        drLocation("isDefaultGRNReturn") = False
                    End If
                    If cmbRepairLocation.SelectedValue = drLocation("LocationID") AndAlso drLocation("isDefaultRepairLocationID") = False Then
                        drLocation("isDefaultRepairLocationID") = True
                    ElseIf cmbRepairLocation.SelectedValue <> drLocation("LocationID") AndAlso drLocation("isDefaultRepairLocationID") = True Then
                        drLocation("isDefaultRepairLocationID") = False
                    End If

                    If cmbRentalLocation.SelectedValue = drLocation("LocationID") AndAlso drLocation("isRentalLocation") = False Then
                        drLocation("isRentalLocation") = True
                    ElseIf cmbRentalLocation.SelectedValue <> drLocation("LocationID") AndAlso drLocation("isRentalLocation") = True Then
                        drLocation("isRentalLocation") = False
                    End If

                ElseIf drLocation.RowState = DataRowState.Added Then
                    drLocation("SiteID") = iSiteID
                    drLocation("InsertedUser") = cSession.LogedInEmployeeID
                    drLocation("UpdatedUser") = cSession.LogedInEmployeeID

                End If
            Next
            ' DataTable.GetChanges returns Nothing when no row is Added, Modified or Deleted, and
            ' ValidateSite treats that as nothing left to check.
            Return mdsSiteLocation.Tables("tblLocation").GetChanges

        Catch ex As Exception
            mbLocationSaveFailed = True
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returns Nothing, like the no-change case, so callers must read mbLocationSaveFailed
            ' to tell the two apart.
            Exit Function
        End Try
    End Function

    Private Sub frmSiteSetup_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub

    ''' <summary>
    ''' Builds an empty row from the integration table's schema without adding it, then gives the
    ''' dialog that row, the dataset and this form as owner. After the dialog closes, the row is
    ''' taken from the drExternalSupplier field, which this method only reads and then clears.
    ''' </summary>
    Private Sub btnNewIntgType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewIntgType.Click
        Try
            Dim drNew As DataRow
            Dim dlgAdd As New frmExternalSupplier
            drNew = dsExternalSupplier.Tables(0).NewRow
            dlgAdd.SiteID = Me.SiteID
            dlgAdd.ExternalSupplierIntegration = dsExternalSupplier
            dlgAdd.CurrentSite = mdsSite
            dlgAdd.ExternalSupplierRow = drNew
            dlgAdd.CalritroOwner = Me
            dlgAdd.StartPosition = FormStartPosition.CenterScreen
            dlgAdd.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            dlgAdd.Dispose()

            ' Nothing in drExternalSupplier means no row came back from the dialog, and the method
            ' ends quietly.
            If IsNothing(drExternalSupplier) Then Return
            If IsDBNull(drExternalSupplier(1)) Then
                MessageBox.Show("No integration type to delete", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            If Not IsNothing(drExternalSupplier) Then
                dsExternalSupplier.Tables(0).Rows.Add(drExternalSupplier)
                dgvIntegrationTypes.Refresh()
            End If

            ' Cleared so the next click cannot add the same row again.
            drExternalSupplier = Nothing

        Catch ex As Exception
            ' Err reflects the caught exception: only number 5 is shown as a duplicate, and any
            ' other error shows its raw message.
            If Err.Number = 5 Then
                MessageBox.Show("Cannot add integration type, the integration type already exists", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Finds the selected grid row's SiteID and IntegrationTypeID, then opens the dialog on the
    ''' matching table row.
    ''' </summary>
    Private Sub btnSelectIntgType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectIntgType.Click
        Try
            If dgvIntegrationTypes.CurrentRow Is Nothing Then Exit Sub
            If Not dgvIntegrationTypes.CurrentRow.Index = -1 Then
                Dim Curr As CurrencyManager = CType(Me.BindingContext(dgvIntegrationTypes.DataSource, dgvIntegrationTypes.DataMember), CurrencyManager)
                ' The grid row index is used as an index into the table's DefaultView, so the grid
                ' and the view must list rows in the same order.
                Dim DRView As DataRowView = dsExternalSupplier.Tables(0).DefaultView.Item(dgvIntegrationTypes.CurrentRow.Index)
                Dim dlgEdit As New frmExternalSupplier
                ' Takes element 0 of the Select result, so a missing match raises an exception
                ' that the Catch below reports.
                dlgEdit.ExternalSupplierRow = dsExternalSupplier.Tables(0).Select("SiteID=" & DRView.Item("SiteID").ToString & " and IntegrationTypeID=" & DRView.Item("IntegrationTypeID").ToString & "")(0)
                dlgEdit.CurrentSite = mdsSite
                dlgEdit.SiteID = Me.SiteID
                dlgEdit.CalritroOwner = Me
                dlgEdit.StartPosition = FormStartPosition.CenterParent
                dlgEdit.ShowDialog()
                dlgEdit.Dispose()
            Else
                mCommon.MsgBox("Please select an integration type", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the first row of the service result has Value "6". No rows or any
    ''' other value falls through to the default False, and an exception is shown and also gives
    ''' False.
    ''' </summary>
    Private Function CheckTypeofInvoice(ByVal SystemSettingID As Integer) As Boolean
        Try
            dsSystemSetUp = Nothing
            dsSystemSetUp = oWS.SystemSettingList(SystemSettingID, cSession.DealerCode)
            If dsSystemSetUp.Tables(0).Rows.Count > 0 Then
                If dsSystemSetUp.Tables(0).Rows(0).Item("Value") = "6" Then
                    Return True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End Try
    End Function


    ''' <summary>
    ''' Keeps the text box usable only while the check box is ticked, which matches the invoice-text
    ''' check in ValidateSite.
    ''' </summary>
    Private Sub chkTextToAppearOnInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTextToAppearOnInvoice.CheckedChanged
        If chkTextToAppearOnInvoice.Checked = True Then
            txtTextOnInvoice.Enabled = True
        Else
            txtTextOnInvoice.Enabled = False
        End If

    End Sub
#End Region

#Region "Public Enumeration"
    ''' <summary>
    ''' Stored as Short, with AddNew 1 and Edit 2.
    ''' </summary>
    Public Enum Mode As Short
        AddNew = 1
        Edit = 2
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UcAddressPanel1.AddressLine1Visible = True
        ' These settings must follow InitializeComponent, which creates UcAddressPanel1.
        ' County/state and time-with-address are the two parts hidden, and the address fields
        ' ValidateSite requires stay visible.
        UcAddressPanel1.AddressLine2Visible = True
        UcAddressPanel1.AddressLine3Visible = True
        UcAddressPanel1.AddressLine4Visible = True
        UcAddressPanel1.AddressLine5Visible = True
        UcAddressPanel1.AddressTypeVisible = True
        UcAddressPanel1.CityVisible = True
        UcAddressPanel1.CountryVisible = True
        UcAddressPanel1.CountyStateVisible = False
        UcAddressPanel1.HouseNameVisible = True
        UcAddressPanel1.PostCodeVisible = True
        UcAddressPanel1.TimeWithAddressVisible = False

    End Sub
#End Region


End Class
