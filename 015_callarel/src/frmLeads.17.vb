Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.View.Presenter.User_Control
Imports Salestar.Reports
Imports Salestar.PDFGenarator
Imports calritro.cardtransaction

Partial Public Class frmLeads
    Inherits frmBase

    ''' <summary>
    ''' Sends the contact behind the first selected grid row to frmLeadNewContactCorporate and
    ''' applies what comes back. Nothing happens unless a row is selected and a matching row exists
    ''' in tblLeadContactOther.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' Built only on the first click and kept in the field afterwards. It hands the dialog,
            ' as InValidateNewContact, a two-row type table with IDs 7 and 9.
            If dsValidateNewContact Is Nothing Then
                dsValidateNewContact = New DataSet
                Dim dtCommunicationTypes As New DataTable("tblCommunicationType")

                dtCommunicationTypes.Columns.Add("CommunicationTypeID", Type.GetType("System.Int32"))
                dtCommunicationTypes.Columns.Add("Name", Type.GetType("System.String"))
                dtCommunicationTypes.Rows.Add(7, "Office Phone")
                dtCommunicationTypes.Rows.Add(9, "Office Email")

                dsValidateNewContact.Tables.Add(dtCommunicationTypes)
            End If

            ' Only the first selected row is used; with no selection the handler leaves before
            ' anything is read or rebound.
            If Me.dgvContactCommunication.SelectedRows.Count < 1 Then
                Exit Sub
            End If

            ' The filter is built by concatenating the cell value, so an ID of 5 gives
            ' "LeadContactID=5". An empty cell makes the expression invalid, and the Catch below
            ' reports the error.
            Dim drContactOthers As DataRow() = mdsLeadContactOther.Tables("tblLeadContactOther").Select("LeadContactID=" + Me.dgvContactCommunication.SelectedRows(0).Cells("LeadContactID").Value.ToString)
            ' When no other-contact row matches, the handler returns without rebinding the grid.
            If (drContactOthers.Length < 1) Then Exit Sub
            Dim drContactOther As DataRow = drContactOthers(0)

            Dim intLeadContactID As Integer = CInt(drContactOther("LeadContactID"))
            ' The one-row table uses the dialog's column names. JobTitle is carried as Designation
            ' and bPrimaryContact as bMainContact, and the same renames are undone when the result
            ' is copied back.
            Dim dtLeadContact As New DataTable("tblLeadContact")
            dtLeadContact.Columns.Add("LeadContactID", Type.GetType("System.Int32"))
            dtLeadContact.Columns.Add("TitleID", Type.GetType("System.Int32"))
            dtLeadContact.Columns.Add("FirstName", Type.GetType("System.String"))
            dtLeadContact.Columns.Add("LastName", Type.GetType("System.String"))
            dtLeadContact.Columns.Add("Designation", Type.GetType("System.String"))

            dtLeadContact.Columns.Add("bMainContact", Type.GetType("System.Boolean"))
            dtLeadContact.Columns.Add("bDicisionMaker", Type.GetType("System.Boolean"))
            dtLeadContact.Columns.Add("Birthday", Type.GetType("System.DateTime"))
            dtLeadContact.Columns.Add("ContactCategoryID", Type.GetType("System.Int32"))
            dtLeadContact.Rows.Add(drContactOther("LeadContactID"), drContactOther("TitleID"), drContactOther("FirstName"), drContactOther("LastName"), drContactOther("JobTitle"), drContactOther("bPrimaryContact"), drContactOther("bDicisionMaker"), drContactOther("Birthday"), drContactOther("ContactCategoryID"))

            ' Skips communications flagged bDelete; a null bDelete counts as not deleted, because
            ' IsNull maps it to 0.
            Dim drContactCommunictionsOther As DataRow() = mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").Select("IsNull(bDelete,0) = 0 And LeadContactID=" & intLeadContactID)
            Dim dtLeadContactCommunication As New DataTable("tblLeadContactCommunication")

            dtLeadContactCommunication.Columns.Add("LeadContactCommunicationID", Type.GetType("System.Int32"))
            dtLeadContactCommunication.Columns.Add("CommunicationTypeID", Type.GetType("System.Int32"))
            dtLeadContactCommunication.Columns.Add("CommunicationData", Type.GetType("System.String"))
            dtLeadContactCommunication.Columns.Add("bPreferredMedium", Type.GetType("System.Boolean"))
            dtLeadContactCommunication.Columns.Add("bDisable", Type.GetType("System.Boolean"))
            dtLeadContactCommunication.Columns.Add("bPreferenceService", Type.GetType("System.Boolean"))

            Dim bInactiveDeleteContact As Boolean = False
            For Each drContactCommunicationOther As DataRow In drContactCommunictionsOther


                ' The counter ID is written into the source row itself, not just the copy. Because
                ' of this, the update branch near the end can find these rows again by ID. For
                ' example, if the counter holds -3, two null-ID rows get -3 and -4 and the counter
                ' ends at -5.
                If IsDBNull(drContactCommunicationOther("LeadContactCommunicationID")) Then
                    drContactCommunicationOther("LeadContactCommunicationID") = intLeadContactComCount
                    intLeadContactComCount = intLeadContactComCount - 1
                End If

                ' A non-null, nonzero ContactedBy marks the copy as bDisable True. A single such
                ' row is enough to set the bInactiveDeleteContact flag passed to the dialog; all
                ' other rows get bDisable False.
                If IIf(IsDBNull(drContactCommunicationOther("ContactedBy")), 0, drContactCommunicationOther("ContactedBy")) <> 0 Then
                    bInactiveDeleteContact = True

                    dtLeadContactCommunication.Rows.Add(drContactCommunicationOther("LeadContactCommunicationID"),
                                                             drContactCommunicationOther("CommunicationTypeID"),
                                                             drContactCommunicationOther("CommunicationData"),
                                                             drContactCommunicationOther("bPreferredMedium"), True,
                                                             drContactCommunicationOther("bPreferenceService"))
                Else
                    dtLeadContactCommunication.Rows.Add(drContactCommunicationOther("LeadContactCommunicationID"),
                                                             drContactCommunicationOther("CommunicationTypeID"),
                                                             drContactCommunicationOther("CommunicationData"),
                                                             drContactCommunicationOther("bPreferredMedium"), False,
                                                             drContactCommunicationOther("bPreferenceService"))
                End If
            Next

            ' Union of every contact from the main and the other contact sets, using the same
            ' renamed columns. For example, 2 main contacts and 3 other contacts give 5 rows.
            Dim dtLeadContactAll As New DataTable("tblLeadContactAll")
            dtLeadContactAll.Columns.Add("LeadContactID", Type.GetType("System.Int32"))
            dtLeadContactAll.Columns.Add("TitleID", Type.GetType("System.Int32"))
            dtLeadContactAll.Columns.Add("FirstName", Type.GetType("System.String"))
            dtLeadContactAll.Columns.Add("LastName", Type.GetType("System.String"))
            dtLeadContactAll.Columns.Add("Designation", Type.GetType("System.String"))
            dtLeadContactAll.Columns.Add("bMainContact", Type.GetType("System.Boolean"))
            dtLeadContactAll.Columns.Add("bDicisionMaker", Type.GetType("System.Boolean"))
            dtLeadContactAll.Columns.Add("Birthday", Type.GetType("System.DateTime"))
            dtLeadContactAll.Columns.Add("ContactCategoryID", Type.GetType("System.Int32"))

            ' Each source is checked for Nothing, a missing table and zero rows, so either set may
            ' be absent without error.
            If Not mdsLeadContact Is Nothing Then
                If (Not mdsLeadContact.Tables("tblLeadContact") Is Nothing) AndAlso
               (mdsLeadContact.Tables("tblLeadContact").Rows.Count > 0) Then
                    For Each drLeadCont As DataRow In mdsLeadContact.Tables("tblLeadContact").Rows

                        dtLeadContactAll.Rows.Add(drLeadCont("LeadContactID"), drLeadCont("TitleID"), drLeadCont("FirstName"), drLeadCont("LastName"), drLeadCont("JobTitle"), drLeadCont("bPrimaryContact"), drLeadCont("bDicisionMaker"), drLeadCont("Birthday"), drLeadCont("ContactCategoryID"))
                    Next
                End If
            End If

            If Not mdsLeadContactOther Is Nothing Then
                If (Not mdsLeadContactOther.Tables("tblLeadContactOther") Is Nothing) AndAlso
               (mdsLeadContactOther.Tables("tblLeadContactOther").Rows.Count > 0) Then
                    For Each drLeadContOth As DataRow In mdsLeadContactOther.Tables("tblLeadContactOther").Rows

                        dtLeadContactAll.Rows.Add(drLeadContOth("LeadContactID"), drLeadContOth("TitleID"), drLeadContOth("FirstName"), drLeadContOth("LastName"), drLeadContOth("JobTitle"), drLeadContOth("bPrimaryContact"), drLeadContOth("bDicisionMaker"), drLeadContOth("Birthday"), drLeadContOth("ContactCategoryID"))
                    Next
                End If
            End If

            ' The three tables are merged under their own names, so the dialog receives
            ' tblLeadContact, tblLeadContactCommunication and tblLeadContactAll in one DataSet.
            Dim dsInitialLeadContact As New DataSet
            dsInitialLeadContact.Merge(dtLeadContact)
            dsInitialLeadContact.Merge(dtLeadContactCommunication)

            dsInitialLeadContact.Merge(dtLeadContactAll)

            Dim frmNewContactCos As New Calritro.View.Customer.frmLeadNewContactCorporate
            frmNewContactCos.InDataSet = dsInitialLeadContact
            frmNewContactCos.InValidateNewContact = dsValidateNewContact
            frmNewContactCos.bInactiveDeleteContact = bInactiveDeleteContact
            frmNewContactCos.StartPosition = FormStartPosition.CenterParent
            ' ShowDialog blocks until the dialog closes, so OutDataSet is read only after the user
            ' is done.
            frmNewContactCos.ShowDialog()

            Dim dsReturnLeadContact As New DataSet
            dsReturnLeadContact = frmNewContactCos.OutDataSet
            ' OutDataSet is taken before Dispose, and only the returned DataSet is used after this
            ' point.
            frmNewContactCos.Dispose()

            ' All contact-row updates depend on the first returned contact having a null
            ' LeadContactID. If the dialog returns an ID there, only the communication write-back
            ' after this block runs.
            If (Not dsReturnLeadContact Is Nothing) AndAlso
           (dsReturnLeadContact.Tables.Contains("tblLeadContact")) AndAlso
           (dsReturnLeadContact.Tables("tblLeadContact").Rows.Count > 0) AndAlso
           (IsDBNull(dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("LeadContactID"))) Then

                ' A null bMainContact is treated as False, so the lead's main contact row is left
                ' alone.
                If IIf(IsDBNull(dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bMainContact")), False, _
                     dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bMainContact")) Then
                    ' Clears the primary flag on every other contact; the edited row gets its flag
                    ' back when bMainContact is copied into it below.
                    Dim drOtherContacts As DataRow() = mdsLeadContactOther.Tables("tblLeadContactOther").Select("bPrimaryContact = 1")
                    For k As Integer = 0 To drOtherContacts.Length - 1
                        Dim drOtherContact As DataRow = drOtherContacts(k)
                        drOtherContact("bPrimaryContact") = False
                    Next

                    ' The edited contact overwrites the first row of mdsLead's second table. If
                    ' that table is empty, this step is skipped, along with the communication
                    ' merge and BindLookupsDetails.
                    If mdsLead.Tables(1).Rows.Count > 0 Then
                        Dim drNewLeadContact As DataRow
                        drNewLeadContact = mdsLead.Tables(1).Rows(0)
                        ' The ID comes from the picked other-contact row, because the returned
                        ' row's ID is null by the check above. miLeadContactID and miContactID
                        ' both receive this value.
                        drNewLeadContact("LeadContactID") = drContactOther("LeadContactID")
                        miLeadContactID = drNewLeadContact("LeadContactID")
                        miContactID = drNewLeadContact("LeadContactID")
                        drNewLeadContact("TitleID") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("TitleID")
                        drNewLeadContact("FirstName") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("FirstName")
                        drNewLeadContact("LastName") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("LastName")
                        drNewLeadContact("DisplayName") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("FirstName") & " " & dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("LastName")
                        drNewLeadContact("JobTitle") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("Designation")
                        drNewLeadContact("bPrimaryContact") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bMainContact")
                        drNewLeadContact("bDicisionMaker") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bDicisionMaker")
                        drNewLeadContact("Birthday") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("Birthday")
                        drNewLeadContact("ContactCategoryID") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("ContactCategoryID")

                        ' A contact flagged bDelete is only marked inactive, not removed; a null
                        ' or false bDelete leaves bActive as it was.
                        If IIf(IsDBNull(dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bDelete")), False, dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bDelete")) Then
                            drNewLeadContact("bActive") = False
                        End If

                        If (Not dsReturnLeadContact Is Nothing) AndAlso
                       (dsReturnLeadContact.Tables.Contains("tblLeadContactCommunication")) AndAlso
                       (dsReturnLeadContact.Tables("tblLeadContactCommunication").Rows.Count > 0) Then

                            If (Not mdsLead.Tables(3) Is Nothing) AndAlso
                           (mdsLead.Tables(3).Rows.Count > 0) Then
                                ' When the first row of table 3 has a LeadContactID
                                ' that differs from miContactID, every row in that table is
                                ' dropped before the dialog's entries are merged in.
                                If (Not mdsLead.Tables(3).Rows(0)("LeadContactID") Is Nothing) AndAlso _
                                    (Not IsDBNull(mdsLead.Tables(3).Rows(0)("LeadContactID"))) AndAlso _
                                    (mdsLead.Tables(3).Rows(0)("LeadContactID") <> miContactID) Then

                                    mdsLead.Tables(3).Rows.Clear()
                                End If
                            End If

                            For Each drNewCont As DataRow In dsReturnLeadContact.Tables("tblLeadContactCommunication").Rows
                                ' A returned ID of 12 gives the filter
                                ' "IsNull(LeadContactCommunicationID,0)=12". A null ID gives
                                ' "...=0", which matches any row whose ID is null or 0, so such a
                                ' row is updated instead of a new one being added.
                                Dim drLeadCont() As DataRow = mdsLead.Tables(3).Select("IsNull(LeadContactCommunicationID,0)=" & IIf(IsDBNull(drNewCont("LeadContactCommunicationID")), 0, drNewCont("LeadContactCommunicationID")))

                                If drLeadCont.Length <= 0 Then
                                    Dim drLeadContNew As DataRow
                                    drLeadContNew = mdsLead.Tables(3).NewRow

                                    ' A returned row without an ID takes the next counter value;
                                    ' otherwise it keeps the ID the dialog returned.
                                    If IsDBNull(drNewCont("LeadContactCommunicationID")) Then
                                        drLeadContNew("LeadContactCommunicationID") = intLeadContactComCount
                                        intLeadContactComCount = intLeadContactComCount - 1
                                    Else
                                        drLeadContNew("LeadContactCommunicationID") = drNewCont("LeadContactCommunicationID")
                                    End If

                                    ' Ties the communication to the contact ID set on
                                    ' drNewLeadContact above.
                                    drLeadContNew("LeadContactID") = drNewLeadContact("LeadContactID")
                                    drLeadContNew("CommunicationTypeID") = drNewCont("CommunicationTypeID")
                                    drLeadContNew("CommunicationData") = drNewCont("CommunicationData")
                                    drLeadContNew("InsertedEmployeeID") = cSession.LogedInEmployeeID
                                    drLeadContNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drLeadContNew("bPreferredMedium") = drNewCont("bPreferredMedium")
                                    drLeadContNew("bDelete") = drNewCont("bDelete")
                                    drLeadContNew("bPreferenceService") = drNewCont("bPreferenceService")
                                    mdsLead.Tables(3).Rows.Add(drLeadContNew)
                                Else
                                    ' Updates the existing row in place, including overwriting
                                    ' InsertedEmployeeID with the logged-in employee.
                                    drLeadCont(0)("LeadContactID") = drNewLeadContact("LeadContactID")
                                    drLeadCont(0)("CommunicationTypeID") = drNewCont("CommunicationTypeID")
                                    drLeadCont(0)("CommunicationData") = drNewCont("CommunicationData")
                                    drLeadCont(0)("InsertedEmployeeID") = cSession.LogedInEmployeeID
                                    drLeadCont(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drLeadCont(0)("bPreferredMedium") = drNewCont("bPreferredMedium")
                                    drLeadCont(0)("bDelete") = drNewCont("bDelete")
                                    drLeadCont(0)("bPreferenceService") = drNewCont("bPreferenceService")
                                End If
                            Next
                        End If
                        ' A fresh DataSet replaces the previous one, so it holds only what
                        ' mdsLead's tblLeadContactCommunication now contains before
                        ' BindLookupsDetails runs.
                        mdsLeadContactComunication = New DataSet
                        mdsLeadContactComunication.Merge(mdsLead.Tables("tblLeadContactCommunication"))
                        BindLookupsDetails()
                    End If
                End If

                ' Copies the result back into the picked other-contact row, reversing the
                ' Designation and bMainContact renames. This runs whether or not bMainContact was
                ' set.
                drContactOther("TitleID") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("TitleID")
                drContactOther("FirstName") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("FirstName")
                drContactOther("LastName") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("LastName")
                drContactOther("DisplayName") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("FirstName") & " " & dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("LastName")
                drContactOther("JobTitle") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("Designation")
                drContactOther("bPrimaryContact") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bMainContact")
                drContactOther("bDicisionMaker") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bDicisionMaker")
                drContactOther("Birthday") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("Birthday")
                drContactOther("ContactCategoryID") = dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("ContactCategoryID")
                ' As for the main contact, bDelete only clears bActive.
                If IIf(IsDBNull(dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bDelete")), False, dsReturnLeadContact.Tables("tblLeadContact").Rows(0)("bDelete")) Then
                    drContactOther("bActive") = False
                End If
            End If
            ' This write-back also runs when the returned contact had an ID, as long as the dialog
            ' returned any communications.
            If (Not dsReturnLeadContact Is Nothing) AndAlso
               (dsReturnLeadContact.Tables.Contains("tblLeadContactCommunication")) AndAlso
               (dsReturnLeadContact.Tables("tblLeadContactCommunication").Rows.Count > 0) Then

                For Each drNewContactCommunoication As DataRow In dsReturnLeadContact.Tables("tblLeadContactCommunication").Rows

                    ' A null ID gets a new row with the next counter value, linked to the picked
                    ' contact. Rows that came back with the IDs assigned in the first loop fall to
                    ' the update branch.
                    If IsDBNull(drNewContactCommunoication("LeadContactCommunicationID")) Then
                        Dim drContactCommunicationOther As DataRow = mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").NewRow
                        drContactCommunicationOther("LeadContactCommunicationID") = intLeadContactComCount
                        intLeadContactComCount = intLeadContactComCount - 1
                        drContactCommunicationOther("LeadContactID") = drContactOther("LeadContactID")
                        drContactCommunicationOther("CommunicationTypeID") = drNewContactCommunoication("CommunicationTypeID")
                        drContactCommunicationOther("CommunicationData") = drNewContactCommunoication("CommunicationData")
                        drContactCommunicationOther("InsertedEmployeeID") = cSession.LogedInEmployeeID
                        drContactCommunicationOther("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drContactCommunicationOther("bPreferredMedium") = drNewContactCommunoication("bPreferredMedium")
                        drContactCommunicationOther("bDelete") = drNewContactCommunoication("bDelete")
                        drContactCommunicationOther("bPreferenceService") = drNewContactCommunoication("bPreferenceService")

                        mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").Rows.Add(drContactCommunicationOther)
                    Else
                        Dim drOtherCommunication() As DataRow

                        ' The lookup is by communication ID alone, and only the first match is
                        ' changed. Unlike the insert branch, LeadContactID is not rewritten here.
                        drOtherCommunication = mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").Select("LeadContactCommunicationID=" & drNewContactCommunoication("LeadContactCommunicationID"))

                        drOtherCommunication(0)("CommunicationTypeID") = drNewContactCommunoication("CommunicationTypeID")
                        drOtherCommunication(0)("CommunicationData") = drNewContactCommunoication("CommunicationData")
                        drOtherCommunication(0)("InsertedEmployeeID") = cSession.LogedInEmployeeID
                        drOtherCommunication(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drOtherCommunication(0)("bPreferredMedium") = drNewContactCommunoication("bPreferredMedium")
                        drOtherCommunication(0)("bDelete") = drNewContactCommunoication("bDelete")
                        drOtherCommunication(0)("bPreferenceService") = drNewContactCommunoication("bPreferenceService")
                    End If

                Next
            End If
            ' Rebinds the grid on every path that reaches the end, so changes from either branch
            ' are shown.
            BindContactCommunication()
        Catch ex As Exception
            ' An exception stops the remaining steps and shows its message, but changes already
            ' made to the datasets stay in place.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Filters keystrokes in txtComunicationType7Cor so that the text stays a value
    ''' mCommon.ValidatePhoneNumber accepts.
    ''' </summary>
    Private Sub txtComunicationType7Cor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComunicationType7Cor.KeyPress
        Try

            ' InStr returns 0 when the key is not in the allowed set of digits, "+" and Chr(8)
            ' (backspace). For example, "a" gives 0, so its KeyChar is overwritten.
            If InStr("1234567890+" & Chr(8), e.KeyChar, vbTextCompare) <= 0 Then
                e.KeyChar = ""
            Else
                Dim strPhoneNumber As String

                ' On backspace the candidate is the current text unshortened, so backspace is
                ' refused only when the existing text already fails validation.
                If e.KeyChar = vbBack Then
                    strPhoneNumber = txtComunicationType7Cor.Text.Trim
                Else
                    ' The key is appended at the end whatever the caret position; for example,
                    ' "+4" followed by "9" is checked as "+49".
                    strPhoneNumber = txtComunicationType7Cor.Text.Trim & e.KeyChar
                End If

                ' An empty candidate passes without calling the validator; any other candidate is
                ' kept only if ValidatePhoneNumber returns True with False as its second argument.
                If strPhoneNumber = "" OrElse mCommon.ValidatePhoneNumber(strPhoneNumber, False) = True Then

                Else
                    e.KeyChar = ""
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
