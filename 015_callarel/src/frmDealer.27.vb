' Lets the dealer form add corporate contacts and deactivate the dealer. The contact handler fills
' a modal contact dialog with the form's current contacts. It then copies the new contacts, their
' employee and role rows, and their communication entries back into the form's shared datasets
' (mdsContact, mdsAllEmployees, mdsAllEmployeeRoles, mdsContactComunication). New rows get
' temporary keys from counters that count down. Option Compare Text makes this file's string
' comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Customer

Partial Public Class frmDealer
    Inherits frmBase
#Region "Contact Events"


    '''<summary>
    ''' Event Name 	    : 	btnNewContact_Click
    ''' Date 		    :   2009-01-13
    ''' Description     :   This will be used to open contact page
    ''' Modifications   :   2009-01-13/Add error handling
    '''</summary>
    '''<param name="sender">Sender Of the event</param>
    '''<param name="e">Arguments For the event</param>
    '''<remarks></remarks>
    Private Sub btnNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewContact.Click
        ' Declared before the Try so that the Finally block can dispose the dialog even when a
        ' later step throws.
        Dim objfrmLeadContact As frmLeadNewContactCorporate = Nothing
        Try
            objfrmLeadContact = New frmLeadNewContactCorporate
            ' The dialog uses its own column names, so the form's contacts are renamed on the way
            ' in: ContactID becomes LeadContactID, JobTitle becomes Designation and
            ' bPrimaryContact becomes bMainContact.
            Dim dtContactInfo As New DataTable("tblLeadContactAll")
            Dim dsContactDetails As DataSet
            Dim dslf As DataSet
            Dim contactID As Integer

            dtContactInfo.Columns.Add("LeadContactID", Type.GetType("System.Int32"))
            dtContactInfo.Columns.Add("TitleID", Type.GetType("System.Int32"))
            dtContactInfo.Columns.Add("FirstName", Type.GetType("System.String"))
            dtContactInfo.Columns.Add("LastName", Type.GetType("System.String"))
            dtContactInfo.Columns.Add("Designation", Type.GetType("System.String"))
            dtContactInfo.Columns.Add("bMainContact", Type.GetType("System.Boolean"))
            dtContactInfo.Columns.Add("bDicisionMaker", Type.GetType("System.Boolean"))
            dtContactInfo.Columns.Add("Birthday", Type.GetType("System.DateTime"))
            dtContactInfo.Columns.Add("ContactCategoryID", Type.GetType("System.Int32"))
            dtContactInfo.Columns.Add("bAllowedAccessToPortal", Type.GetType("System.Boolean"))
            dtContactInfo.Columns.Add("bActive", Type.GetType("System.Boolean"))
            dtContactInfo.Columns.Add("EmployeeID", Type.GetType("System.Int32"))

            ' With no contacts, the dialog still gets the table, but with the schema only and no
            ' rows.
            If Not mdsContact Is Nothing Then
                If Not mdsContact.Tables("Contact") Is Nothing AndAlso mdsContact.Tables("Contact").Rows.Count > 0 Then
                    Dim dr As DataRow
                    For Each dr In mdsContact.Tables("Contact").Rows
                        ' Values are added by position, so their order must match the column order
                        ' defined above.
                        dtContactInfo.Rows.Add(dr("ContactID"), _
                                dr("TitleID"), _
                                dr("FirstName"), _
                                dr("LastName"), _
                                dr("JobTitle"), _
                                dr("bPrimaryContact"), _
                                dr("bDicisionMaker"), _
                                dr("Birthday"), _
                                dr("ContactCategoryID"), _
                                dr("bAllowedAccessToPortal"), _
                                dr("bActive"), _
                                dr("EmployeeID"))

                    Next

                End If
            End If
            dsContactDetails = New DataSet
            dsContactDetails.Merge(dtContactInfo)

            objfrmLeadContact.InDataSet = dsContactDetails

            objfrmLeadContact.CustomerTypeID = 6

            objfrmLeadContact.StartPosition = FormStartPosition.CenterParent
            ' ShowDialog blocks until the dialog closes, so OutDataSet, EmployeeData and
            ' EmployeePermissionData are read only after the user has finished.
            objfrmLeadContact.ShowDialog()

            dslf = New DataSet
            dslf = objfrmLeadContact.OutDataSet

            ' Contacts are copied back only when the first returned row has a null LeadContactID;
            ' if that row carries an ID, the whole loop is skipped.
            If Not dslf Is Nothing AndAlso dslf.Tables.Contains("tblLeadContact") AndAlso dslf.Tables("tblLeadContact").Rows.Count > 0 AndAlso IsDBNull(dslf.Tables("tblLeadContact").Rows(0).Item("LeadContactID")) Then
                Dim drContact As DataRow
                For Each drContact In dslf.Tables("tblLeadContact").Rows
                    Dim drCustContact As DataRow

                    drCustContact = mdsContact.Tables("Contact").NewRow()
                    ' The temporary key comes from a counter that counts down. For example, if
                    ' intContactCount is -1, this row gets -1 and the counter becomes -2, so the
                    ' next new contact gets -2. The same value becomes the owner and employee key
                    ' below.
                    drCustContact("ContactID") = intContactCount


                    Dim dsTempAllEmployees As DataSet


                    dsTempAllEmployees = objfrmLeadContact.EmployeeData

                    ' Only the first employee row is linked to the contact. It gets OwnerID, and
                    ' it gets EmployeeID as well when its own is not positive.
                    If Not dsTempAllEmployees Is Nothing AndAlso dsTempAllEmployees.Tables.Count > 0 AndAlso dsTempAllEmployees.Tables(0).Rows.Count > 0 Then
                        dsTempAllEmployees.Tables(0).Rows(0).Item("OwnerID") = drCustContact("ContactID")
                        If dsTempAllEmployees.Tables(0).Rows(0).Item("EmployeeID") <= 0 Then
                            dsTempAllEmployees.Tables(0).Rows(0).Item("EmployeeID") = drCustContact("ContactID")
                        End If
                        If mdsAllEmployees Is Nothing Then mdsAllEmployees = New DataSet
                        mdsAllEmployees.Merge(dsTempAllEmployees)


                    End If


                    Dim dsTempAllEmployeeRoles As DataSet


                    dsTempAllEmployeeRoles = objfrmLeadContact.EmployeePermissionData

                    If Not dsTempAllEmployeeRoles Is Nothing AndAlso dsTempAllEmployeeRoles.Tables.Count > 0 AndAlso dsTempAllEmployeeRoles.Tables(0).Rows.Count > 0 Then
                        For Each drMainRoles As DataRow In dsTempAllEmployeeRoles.Tables(0).Rows
                            ' Each role row without a positive EmployeeID takes the contact's key,
                            ' so that it matches the employee row keyed at the same value.
                            If drMainRoles("EmployeeID") <= 0 Then
                                drMainRoles("EmployeeID") = drCustContact("ContactID")
                            End If
                        Next
                        If mdsAllEmployeeRoles Is Nothing Then mdsAllEmployeeRoles = New DataSet
                        mdsAllEmployeeRoles.Merge(dsTempAllEmployeeRoles)

                    End If
                    ' Kept after the loop, so the communication rows below can refer to the
                    ' contact that was added last.
                    contactID = intContactCount
                    intContactCount = intContactCount - 1

                    ' When the dealer has no customer row, OwnerID keeps whatever default NewRow
                    ' gave it.
                    If mdsDealer.Tables("tblCustomer").Rows.Count > 0 Then
                        drCustContact("OwnerID") = mdsDealer.Tables("tblCustomer").Rows(0).Item("CustomerID")
                    End If

                    drCustContact("ObjectTypeID") = 2 'Contact ID
                    drCustContact("DisplayName") = drContact("FirstName") & " " & drContact("LastName")
                    drCustContact("TitleID") = drContact("TitleID")
                    drCustContact("FirstName") = drContact("FirstName")
                    drCustContact("LastName") = drContact("LastName")
                    ' A null or empty designation is stored as an empty string rather than passed
                    ' through.
                    drCustContact("JobTitle") = IIf(Common.IsNullOrEmpty(drContact("Designation")), "", drContact("Designation"))
                    drCustContact("bDicisionMaker") = drContact("bDicisionMaker")
                    drCustContact("Birthday") = drContact("Birthday")
                    drCustContact("ContactCategoryID") = drContact("ContactCategoryID")
                    drCustContact("bAllowedAccessToPortal") = drContact("bAllowedAccessToPortal")
                    drCustContact("bActive") = drContact("bActive")


                    ' A new main contact takes over the primary flag. If any existing contact is
                    ' primary, every existing row is cleared first, and miContactID then records
                    ' the new contact's key.
                    If drContact("bMainContact") = "True" Then
                        If Not mdsContact Is Nothing AndAlso mdsContact.Tables("Contact").Rows.Count > 0 Then
                            Dim drPContact As DataRow() = mdsContact.Tables("Contact").Select("bPrimaryContact=" & 1)

                            If Not drPContact Is Nothing AndAlso drPContact.Length > 0 Then
                                For Each drItem As DataRow In mdsContact.Tables("Contact").Rows
                                    drItem("bPrimaryContact") = "False"
                                Next
                            End If
                        End If
                        miContactID = drCustContact("ContactID")
                    End If

                    ' The flag is copied after the existing rows are cleared, so a new main
                    ' contact ends up as the only primary one.
                    drCustContact("bPrimaryContact") = drContact("bMainContact")

                    mdsContact.Tables("Contact").Rows.Add(drCustContact)
                    ' Rebinds after each added contact, and again once the communication rows are
                    ' in.
                    BindContactCommunication()
                Next
            End If

            ' Runs whether or not the contact loop above ran.
            If Not dslf Is Nothing AndAlso dslf.Tables.Contains("tblLeadContactCommunication") AndAlso dslf.Tables("tblLeadContactCommunication").Rows.Count > 0 Then

                Dim drContactTable As DataRow
                For Each drContactTable In dslf.Tables("tblLeadContactCommunication").Rows
                    Dim drCustContactCommunication As DataRow
                    drCustContactCommunication = mdsContactComunication.Tables("tblContactCommunication").NewRow()

                    ' Communication rows draw keys from their own countdown counter, which is
                    ' separate from the contact counter.
                    drCustContactCommunication("ContactCommunicationID") = intPrimaryContactCommunicationCount
                    intPrimaryContactCommunicationCount = intPrimaryContactCommunicationCount - 1
                    ' Every communication row is attached to contactID, the key of the last
                    ' contact added above.
                    drCustContactCommunication("ContactID") = contactID
                    drCustContactCommunication("CommunicationTypeID") = drContactTable("CommunicationTypeID")
                    drCustContactCommunication("CommunicationData") = drContactTable("CommunicationData")
                    ' Both the inserted and the updated stamp are set to the logged-in employee.
                    drCustContactCommunication("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    drCustContactCommunication("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    drCustContactCommunication("bPreferredMedium") = drContactTable("bPreferredMedium")
                    drCustContactCommunication("bPreferenceService") = drContactTable("bPreferenceService")
                    mdsContactComunication.Tables("tblContactCommunication").Rows.Add(drCustContactCommunication)


                Next


            End If
            BindContactCommunication()
        Catch ex As Exception
            ' Any failure shows its message here. Rows added before the failure stay in the
            ' datasets.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, so the dialog is released whether or not an error occurred.
            If Not objfrmLeadContact Is Nothing Then objfrmLeadContact.Dispose()
        End Try
    End Sub
#End Region

    Private Sub btnCusDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCusDelete.Click
        Try
            ' A user without the Delete right gets a message and nothing is changed.
            If frmUserRightsValidate.VerifyUserRight(enumForm.Form_Dealer, enumUserRights.Delete, cSession.LogedInEmployeeID, True) = True Then
                If mCommon.MsgBox("Do you want to delete this Dealer?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                    ' Both the flag and the unchecked active box are set before SaveData runs, so
                    ' the save sees the dealer as deleted and inactive.
                    mbDeleted = True
                    chkActive.Checked = False
                    SaveData(True)
                End If

            Else
                mCommon.MsgBox("You don't have rights to remove Dealer", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub Label88_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Holds one currency's symbol, name, exchange rate, ID and the date from which the rate
    ''' applies.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
    End Structure

    ''' <summary>
    ''' Short-backed report choices from 0 to 5. The first three name report content and the last
    ''' three name PDF exports.
    ''' </summary>
    Private Enum ReportOption As Short
        Details = 0
        Summary = 1
        Both = 2
        ExportInvoiceToPDF = 3
        ExportStatmentToPDF = 4
        ExportInvoiceDetailsToPDF = 5
    End Enum

End Class
