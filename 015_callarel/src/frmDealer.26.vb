' Lets a user edit one dealer contact, chosen from the communication grid, in a separate contact
' dialog, and then writes the edits back into the form's in-memory datasets. The click handler
' copies the contact, its communication rows and the full contact list into new tables that use
' the dialog's column names, and adds matching employee and role rows. After the modal dialog
' closes, it reads the dialog's output tables and updates the contact, employee, role and
' communication data. It then rebinds the grids, so nothing is saved to storage here. Option
' Compare Text makes the file's string comparisons, including the "True" checks, ignore case.
Option Compare Text

Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Commission
Imports Calritro.View.UserControls.AppointmentScheduler
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Utility
Imports CrystalDecisions.Shared
Imports Calritro.View.PrintDocument

Partial Public Class frmDealer
    Inherits callarel.frmBase

#Region "Global varables"

#End Region

    ''' <summary>
    ''' Runs in three phases: it builds the dialog's input from mdsContact, mdsContactComunication,
    ''' mdsAllEmployees and mdsAllEmployeeRoles, shows the dialog modally, and merges OutDataSet
    ''' back into those same datasets. Any exception in any phase ends the work with a critical
    ''' message box, so a partly applied edit can remain in the datasets.
    ''' </summary>
    Private Sub btnSelectContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContact.Click

        Dim objEditContact As Calritro.View.Customer.frmLeadNewContactCorporate = Nothing

        Try
            ' The grid row gives only the ContactID, and the full record comes from the Contact
            ' table. If no grid row is selected, indexing SelectedRows(0) throws and the Catch
            ' block reports it.
            Dim drArrContact() As DataRow = mdsContact.Tables("Contact").Select("ContactID=" & dgvContactCommunication.SelectedRows(0).Cells("ContactID").Value.ToString)

            ' An ID that is not in the table ends the handler early; Finally still runs, with no
            ' dialog to dispose.
            If drArrContact.Length < 1 Then Exit Sub

            Dim dr As DataRow = drArrContact(0)

            Dim iContactID As Integer = CInt(dr.Item("ContactID"))

            Dim dtLeadContact As DataTable
            ' The dialog reads its single-contact input from tblLeadContact, so source columns are
            ' renamed here: JobTitle becomes Designation and bPrimaryContact becomes bMainContact.
            dtLeadContact = New DataTable("tblLeadContact")

            dtLeadContact.Columns.Add("LeadContactID", Type.GetType("System.Int32"))
            dtLeadContact.Columns.Add("TitleID", Type.GetType("System.Int32"))
            dtLeadContact.Columns.Add("FirstName", Type.GetType("System.String"))
            dtLeadContact.Columns.Add("LastName", Type.GetType("System.String"))
            dtLeadContact.Columns.Add("Designation", Type.GetType("System.String"))
            dtLeadContact.Columns.Add("bMainContact", Type.GetType("System.Boolean"))
            dtLeadContact.Columns.Add("bDicisionMaker", Type.GetType("System.Boolean"))
            dtLeadContact.Columns.Add("Birthday", Type.GetType("System.DateTime"))
            dtLeadContact.Columns.Add("ContactCategoryID", Type.GetType("System.Int32"))
            dtLeadContact.Columns.Add("bAllowedAccessToPortal", Type.GetType("System.Boolean"))
            dtLeadContact.Columns.Add("bActive", Type.GetType("System.Boolean"))
            dtLeadContact.Columns.Add("EmployeeID", Type.GetType("System.Int32"))

            ' Values are passed by position, so this argument order must match the Columns.Add
            ' order above.
            dtLeadContact.Rows.Add(dr.Item("ContactID"), _
                                       dr.Item("TitleID"), _
                                       dr.Item("FirstName"), _
                                       dr.Item("LastName"), _
                                       dr.Item("JobTitle"), _
                                       dr.Item("bPrimaryContact"), _
                                       dr.Item("bDicisionMaker"), _
                                       dr.Item("Birthday"), _
                                       dr.Item("ContactCategoryID"), _
                                       dr.Item("bAllowedAccessToPortal"), _
                                       dr.Item("bActive"), _
                                       dr.Item("EmployeeID"))

            ' Collects every communication row of this contact; each becomes one row of
            ' tblLeadContactCommunication.
            Dim drArrContactComm() As DataRow = mdsContactComunication.Tables("tblContactCommunication").Select("ContactID=" & iContactID)

            Dim dtLeadContactCommunication As DataTable
            dtLeadContactCommunication = New DataTable("tblLeadContactCommunication")

            dtLeadContactCommunication.Columns.Add("LeadContactCommunicationID", Type.GetType("System.Int32"))
            dtLeadContactCommunication.Columns.Add("CommunicationTypeID", Type.GetType("System.Int32"))
            dtLeadContactCommunication.Columns.Add("CommunicationData", Type.GetType("System.String"))
            dtLeadContactCommunication.Columns.Add("bPreferredMedium", Type.GetType("System.Boolean"))
            dtLeadContactCommunication.Columns.Add("bDisable", Type.GetType("System.Boolean"))
            dtLeadContactCommunication.Columns.Add("bPreferenceService", Type.GetType("System.Boolean"))

            ' Set to True if any communication row has a nonzero ContactedBy, and passed to the
            ' dialog as bInactiveDeleteContact.
            Dim blnInactiveDeleteRows As Boolean = False

            For Each drContComm As DataRow In drArrContactComm

                ' DBNull in ContactedBy counts as 0, so only a real nonzero value marks the row.
                If IIf(IsDBNull(drContComm.Item("ContactedBy")), 0, drContComm.Item("ContactedBy")) <> 0 Then
                    blnInactiveDeleteRows = True

                    ' A nonzero ContactedBy gives the row bDisable = True. For example,
                    ' ContactedBy 12 yields True, while DBNull or 0 yields False in the branch
                    ' below.
                    dtLeadContactCommunication.Rows.Add _
                        (drContComm.Item("ContactCommunicationID"), drContComm.Item("CommunicationTypeID"), _
                        drContComm.Item("CommunicationData"), drContComm.Item("bPreferredMedium"), True, drContComm.Item("bPreferenceService"))

                Else

                    dtLeadContactCommunication.Rows.Add _
                        (drContComm.Item("ContactCommunicationID"), drContComm.Item("CommunicationTypeID"), _
                        drContComm.Item("CommunicationData"), drContComm.Item("bPreferredMedium"), False, drContComm.Item("bPreferenceService"))
                End If

            Next

            Dim tblLeadContactAll As DataTable
            ' Holds every contact of the dealer, not only the edited one, with the same renamed
            ' columns, so the dialog can see the rest of the contact list.
            tblLeadContactAll = New DataTable("tblLeadContactAll")

            tblLeadContactAll.Columns.Add("LeadContactID", Type.GetType("System.Int32"))
            tblLeadContactAll.Columns.Add("TitleID", Type.GetType("System.Int32"))
            tblLeadContactAll.Columns.Add("FirstName", Type.GetType("System.String"))
            tblLeadContactAll.Columns.Add("LastName", Type.GetType("System.String"))
            tblLeadContactAll.Columns.Add("Designation", Type.GetType("System.String"))
            tblLeadContactAll.Columns.Add("bMainContact", Type.GetType("System.Boolean"))
            tblLeadContactAll.Columns.Add("bDicisionMaker", Type.GetType("System.Boolean"))
            tblLeadContactAll.Columns.Add("Birthday", Type.GetType("System.DateTime"))
            tblLeadContactAll.Columns.Add("ContactCategoryID", Type.GetType("System.Int32"))
            tblLeadContactAll.Columns.Add("bAllowedAccessToPortal", Type.GetType("System.Boolean"))
            tblLeadContactAll.Columns.Add("bActive", Type.GetType("System.Boolean"))
            tblLeadContactAll.Columns.Add("EmployeeID", Type.GetType("System.Int32"))


            ' If the Contact table is missing or empty, tblLeadContactAll stays empty but is still
            ' merged into the dataset.
            If Not mdsContact Is Nothing Then
                If Not mdsContact.Tables("Contact") Is Nothing AndAlso mdsContact.Tables("Contact").Rows.Count > 0 Then
                    For Each drLeadContact As DataRow In mdsContact.Tables("Contact").Rows
                        tblLeadContactAll.Rows.Add(drLeadContact.Item("ContactID"), _
                                       drLeadContact.Item("TitleID"), _
                                       drLeadContact.Item("FirstName"), _
                                       drLeadContact.Item("LastName"), _
                                       drLeadContact.Item("JobTitle"), _
                                       drLeadContact.Item("bPrimaryContact"), _
                                       drLeadContact.Item("bDicisionMaker"), _
                                       drLeadContact.Item("Birthday"), _
                                       drLeadContact.Item("ContactCategoryID"), _
                                       drLeadContact.Item("bAllowedAccessToPortal"), _
                                       drLeadContact.Item("bActive"), _
                                       drLeadContact.Item("EmployeeID"))
                    Next
                End If
            End If
            ' The dialog finds these three tables in InDataSet by their table names.
            Dim ds As New DataSet
            ds.Merge(dtLeadContact)
            ds.Merge(dtLeadContactCommunication)
            ds.Merge(tblLeadContactAll)

            objEditContact = New Calritro.View.Customer.frmLeadNewContactCorporate


            objEditContact.InDataSet = ds
            objEditContact.StartPosition = FormStartPosition.CenterParent

            ' The primary contact's dialog has deletion turned off.
            If CBool(dr.Item("bPrimaryContact")) = True Then
                objEditContact.bDesableDelete = True
            End If
            objEditContact.bInactiveDeleteContact = blnInactiveDeleteRows
            Dim intEmplyeeID As Integer = 0
            objEditContact.CustomerTypeID = 6

            ' An EmployeeID above zero selects the employee record; otherwise the ContactID is
            ' used as the lookup key. For example, EmployeeID DBNull with ContactID 40 searches
            ' EmployeeID = 40.
            If Not IsDBNull(dr.Item("EmployeeID")) AndAlso dr.Item("EmployeeID") > 0 Then
                intEmplyeeID = dr.Item("EmployeeID")
            Else
                intEmplyeeID = dr.Item("ContactID")
            End If

            ' Only the first table of mdsAllEmployees is searched, and the matching rows are
            ' copied into a new DataSet for the dialog.
            If Not mdsAllEmployees Is Nothing AndAlso mdsAllEmployees.Tables.Count > 0 Then
                Dim drArrEmployees() As DataRow = mdsAllEmployees.Tables(0).Select("EmployeeID = " & intEmplyeeID)
                If Not drArrEmployees Is Nothing Then
                    Dim ds1 As New DataSet
                    ds1.Merge(drArrEmployees)
                    objEditContact.EmployeeData = ds1
                End If

            End If


            ' Role rows are filtered by the same key as the employee lookup, so the dialog gets
            ' permissions for the same person.
            If Not mdsAllEmployeeRoles Is Nothing AndAlso mdsAllEmployeeRoles.Tables.Count > 0 Then
                Dim drArrEmployeeRoles() As DataRow = mdsAllEmployeeRoles.Tables(0).Select("EmployeeID = " & intEmplyeeID)

                If Not drArrEmployeeRoles Is Nothing Then
                    Dim ds1 As New DataSet
                    ds1.Merge(drArrEmployeeRoles)

                    objEditContact.EmployeePermissionData = ds1
                End If

            End If

            objEditContact.Text = TranslateText("edit contact", "")
            ' Blocks until the dialog closes; everything after this reads the dialog's results.
            objEditContact.ShowDialog()

            Dim dsOut As DataSet
            dsOut = New DataSet()

            ' Replaces the empty DataSet created just above; the result may be Nothing, and every
            ' later use checks for that.
            dsOut = objEditContact.OutDataSet

            ' Contact fields are written back only when the output has a tblLeadContact row whose
            ' LeadContactID is DBNull; otherwise the contact row stays as it was.
            If Not dsOut Is Nothing AndAlso dsOut.Tables.Contains("tblLeadContact") AndAlso dsOut.Tables("tblLeadContact").Rows.Count > 0 _
            AndAlso IsDBNull(dsOut.Tables("tblLeadContact").Rows(0).Item("LeadContactID")) Then

                dr.Item("TitleID") = dsOut.Tables("tblLeadContact").Rows(0).Item("TitleID")
                dr.Item("FirstName") = dsOut.Tables("tblLeadContact").Rows(0).Item("FirstName")
                dr.Item("LastName") = dsOut.Tables("tblLeadContact").Rows(0).Item("LastName")
                ' DisplayName is rebuilt from the edited names, for example "Ann" and "Lee" give
                ' "Ann Lee".
                dr.Item("DisplayName") = dsOut.Tables("tblLeadContact").Rows(0).Item("FirstName") & " " & dsOut.Tables("tblLeadContact").Rows(0).Item("LastName")
                dr.Item("JobTitle") = dsOut.Tables("tblLeadContact").Rows(0).Item("Designation")
                dr.Item("bDicisionMaker") = dsOut.Tables("tblLeadContact").Rows(0).Item("bDicisionMaker")
                dr.Item("Birthday") = dsOut.Tables("tblLeadContact").Rows(0).Item("Birthday")
                dr.Item("ContactCategoryID") = dsOut.Tables("tblLeadContact").Rows(0).Item("ContactCategoryID")
                dr.Item("bAllowedAccessToPortal") = dsOut.Tables("tblLeadContact").Rows(0).Item("bAllowedAccessToPortal")
                dr.Item("bActive") = dsOut.Tables("tblLeadContact").Rows(0).Item("bActive")

                ' Employee data edited in the dialog is tied to this contact through OwnerID
                ' before it is stored.
                Dim dsEmp As DataSet = objEditContact.EmployeeData
                If Not dsEmp Is Nothing AndAlso dsEmp.Tables.Count > 0 AndAlso dsEmp.Tables(0).Rows.Count > 0 Then
                    ' A missing or non-positive EmployeeID is replaced by the ContactID, matching
                    ' the lookup key used when the dialog was opened.
                    dsEmp.Tables(0).Rows(0)("OwnerID") = dr.Item("ContactID")
                    If dsEmp.Tables(0).Rows(0)("EmployeeID") <= 0 Then
                        dsEmp.Tables(0).Rows(0)("EmployeeID") = dr.Item("ContactID")
                    End If
                    ' When no employee data exists yet, the dialog's dataset becomes the first
                    ' content of mdsAllEmployees.
                    If mdsAllEmployees Is Nothing OrElse mdsAllEmployees.Tables.Count <= 0 Then
                        mdsAllEmployees = New DataSet()
                        mdsAllEmployees.Merge(dsEmp)
                    Else


                        Dim drArrEmployeeExisti() As DataRow

                        ' An existing employee row for this contact is found by OwnerID. Its whole
                        ' ItemArray is then overwritten, so the column order must match between
                        ' the two tables.
                        drArrEmployeeExisti = mdsAllEmployees.Tables(0).Select("OwnerID =" & dr.Item("ContactID"))


                        If drArrEmployeeExisti.Length > 0 Then
                            ' Merge adds the row when no owner match exists. Whether merged rows
                            ' replace or append depends on the table's primary key.
                            drArrEmployeeExisti(0).ItemArray = dsEmp.Tables(0).Rows(0).ItemArray
                        Else
                            mdsAllEmployees.Merge(dsEmp)
                        End If
                    End If
                End If

                Dim dsEmpRoles As DataSet = objEditContact.EmployeePermissionData
                If Not dsEmpRoles Is Nothing AndAlso dsEmpRoles.Tables.Count > 0 AndAlso dsEmpRoles.Tables(0).Rows.Count > 0 Then
                    ' Role rows with an EmployeeID of zero or less get the ContactID, the same
                    ' rule used for the employee row.
                    For Each drRole As DataRow In dsEmpRoles.Tables(0).Rows
                        If drRole("EmployeeID") <= 0 Then
                            drRole("EmployeeID") = dr.Item("ContactID")
                        End If
                    Next
                    If mdsAllEmployeeRoles Is Nothing Then mdsAllEmployeeRoles = New DataSet()
                    ' All returned role rows are merged in one step; existing rows are not
                    ' searched first, unlike the employee rows above.
                    mdsAllEmployeeRoles.Merge(dsEmpRoles)
                End If

                ' A contact marked for deletion is kept as an inactive row, not removed from the
                ' table.
                If dsOut.Tables("tblLeadContact").Rows(0).Item("bDelete") = "True" Then
                    dr.Item("bActive") = "False"
                End If

                ' Before this contact becomes primary, every contact's bPrimaryContact is cleared,
                ' but only if some contact is currently primary. Setting this row's flag
                ' afterwards leaves exactly one primary.
                If dsOut.Tables("tblLeadContact").Rows(0).Item("bMainContact") = "True" Then
                    If Not mdsContact Is Nothing AndAlso mdsContact.Tables("Contact").Rows.Count > 0 Then
                        Dim drArrPrimaryContact() As DataRow = mdsContact.Tables("Contact").Select("bPrimaryContact=" & 1)

                        If Not drArrPrimaryContact Is Nothing AndAlso drArrPrimaryContact.Length > 0 Then
                            ' Clears the flag on every row, not just on the matched primary rows,
                            ' which also resets the edited row before it is set again below.
                            For Each drPrimaryContact As DataRow In mdsContact.Tables("Contact").Rows
                                drPrimaryContact.Item("bPrimaryContact") = "False"
                            Next
                        End If
                    End If
                    ' Records the new primary contact's ID in the form-level miContactID.
                    miContactID = dr.Item("ContactID")
                End If

                ' Runs after the clearing loop, so this row's value from the dialog is the one
                ' that remains.
                dr.Item("bPrimaryContact") = dsOut.Tables("tblLeadContact").Rows(0).Item("bMainContact")

                ' Refreshes the form's other controls from the updated contact row.
                BindOtherDetails()

            End If

            ' Communication changes are applied in two passes: deletions first, then inserts and
            ' updates.
            If Not dsOut Is Nothing AndAlso dsOut.Tables.Contains("tblLeadContactCommunication") AndAlso dsOut.Tables("tblLeadContactCommunication").Rows.Count > 0 Then

                If Not dsOut.Tables("tblLeadContactCommunication") Is Nothing AndAlso dsOut.Tables("tblLeadContactCommunication").Rows.Count > 0 Then
                    For Each drContAdd As DataRow In dsOut.Tables("tblLeadContactCommunication").Rows
                        ' DBNull in bDelete counts as False; only rows marked "True" delete their
                        ' source row.
                        If IIf(IsDBNull(drContAdd.Item("bDelete")), False, drContAdd.Item("bDelete")) = "True" Then
                            ' DataTable.Select skips rows already marked deleted by default, so
                            ' the update pass below finds nothing for them and cannot change them
                            ' again.
                            Dim drArr() As DataRow = mdsContactComunication.Tables("tblContactCommunication").Select("ContactCommunicationID=" & drContAdd.Item("LeadContactCommunicationID"))
                            If drArr.Length > 0 Then
                                drArr(0).Delete()
                            End If
                        End If
                    Next
                End If

                For Each drContAdd As DataRow In dsOut.Tables("tblLeadContactCommunication").Rows

                    ' A DBNull LeadContactCommunicationID marks a row added in the dialog, which
                    ' needs a new source row.
                    If IsDBNull(drContAdd.Item("LeadContactCommunicationID")) Then
                        Dim drAddContComm As DataRow
                        drAddContComm = mdsContactComunication.Tables("tblContactCommunication").NewRow
                        ' A new row takes its ID from a counter that is decremented after each
                        ' use, so each new row gets its own ID. For example, a counter at 5 gives
                        ' 5, then 4.
                        drAddContComm.Item("ContactCommunicationID") = intPrimaryContactCommunicationCount
                        intPrimaryContactCommunicationCount -= 1
                        drAddContComm.Item("ContactID") = dr.Item("ContactID")
                        drAddContComm.Item("CommunicationTypeID") = drContAdd.Item("CommunicationTypeID")
                        drAddContComm.Item("CommunicationData") = drContAdd.Item("CommunicationData")
                        drAddContComm.Item("InsertedEmployeeID") = cSession.LogedInEmployeeID
                        drAddContComm.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drAddContComm.Item("bPreferredMedium") = drContAdd.Item("bPreferredMedium")
                        drAddContComm.Item("bPreferenceService") = drContAdd.Item("bPreferenceService")


                        mdsContactComunication.Tables("tblContactCommunication").Rows.Add(drAddContComm)
                    Else


                        ' An existing row is matched by its ID and updated in place; if it is
                        ' gone, the edit is dropped.
                        Dim drArr() As DataRow = mdsContactComunication.Tables("tblContactCommunication").Select("ContactCommunicationID=" & drContAdd.Item("LeadContactCommunicationID"))

                        If drArr.Length > 0 Then
                            drArr(0).Item("CommunicationTypeID") = drContAdd.Item("CommunicationTypeID")
                            drArr(0).Item("CommunicationData") = drContAdd.Item("CommunicationData")
                            ' InsertedEmployeeID is filled only when empty, which keeps the
                            ' original inserter; UpdatedEmployeeID is always set to the logged-in
                            ' employee.
                            If IsDBNull(drArr(0).Item("InsertedEmployeeID")) Then drArr(0).Item("InsertedEmployeeID") = cSession.LogedInEmployeeID
                            drArr(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            drArr(0).Item("bPreferredMedium") = drContAdd.Item("bPreferredMedium")
                            drArr(0).Item("bPreferenceService") = drContAdd.Item("bPreferenceService")
                        End If

                    End If

                Next

            End If

            ' Rebinds the communication grid even when the dialog returned nothing, so the grid
            ' reflects the current dataset.
            BindContactCommunication()

        Catch ex As Exception
            ' Errors from any step are reported in a critical message box and not rethrown, so the
            ' caller carries on.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' once its results have been read or an error has ended the work.
            If Not objEditContact Is Nothing Then objEditContact.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Requests a reference data list from lookupDataList with the arguments 6, an empty string,
    ''' Nothing and False. Any exception is shown in a critical message box instead of being raised
    ''' to the caller.
    ''' </summary>
    Private Sub CommunicationTypeList()
        Try
            Dim lstCommunicationType As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) = mCommon.GetReferenceDataList(lookupDataList, 6, "", Nothing, False)
            lstCommunicationType.ForEach( _
                    Sub(A)
                    End Sub)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
