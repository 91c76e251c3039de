' Handles events on the lead form. Address lines are title-cased when the user leaves them, and
' the customer linked to or created from the lead can be opened after a rights check. Panels and
' tabs switch between the personal and corporate layouts when the lead type changes. New corporate
' contacts gathered in a dialog are merged into the form's in-memory datasets. Those merges share
' state with the rest of the class: mdsLead, mdsLeadContactOther, the contact-communication
' datasets, and the counters intLeadContactCount and intLeadContactComCount, which hand out
' temporary IDs. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

#Region " Imports "
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports callarel.NotesLeads
Imports Calritro.View.Common.AppUtil
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports callarel.Salesinvoice.clsGoods
Imports callarel.Salesinvoice.clsSalesInvoice
Imports callarel.frmListLeads
Imports callarel.StockClass
#End Region

Partial Public Class frmLeads
    Inherits callarel.frmBase

#Region "Controls"
#End Region

#Region " Class Level Variable declaration  "

#End Region

#Region "Declarations"
    ''For Org.Name ,HouseName
#End Region

#Region "Dealer Formatting Variables"


    'Variable to identify the lost focused

#End Region

#Region "Lead Contact Count Declaration"
#End Region

#Region "Variable Declaration"
#End Region

#Region "DataSet Declaration"
#End Region

#Region "Address Line 5 Validation"
    ''' <summary>
    ''' Formats the box only when customer formatting is on, this field's validation flag is on and
    ''' its empty-flag is set. TextInfo.ToTitleCase uses the current culture, so "high street"
    ''' becomes "High Street", while a word that is all upper case, such as "NEW", is left as it is.
    ''' </summary>
    Private Sub txtAddressLine5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddressLine5.Leave
        Try
            If mbCustomerFormatting = True Then
                If bAddressLine5Validation = True Then
                    If bAddressline5FeildIsEmpty Then
                        txtAddressLine5.Text = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtAddressLine5.Text)
                        ' These two steps leave the empty-flag equal to whether the box is still
                        ' empty: text gives False and an empty box gives True. Once the flag is
                        ' False, later Leave events skip the formatting.
                        bAddressline5FeildIsEmpty = True
                        If txtAddressLine5.Text.Length > 0 Then
                            bAddressline5FeildIsEmpty = False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown and swallowed, so focus still moves on and the text keeps whatever
            ' value it had reached.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region

#Region "City0/Town Validation"
    Private Sub txtCity_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCity.Leave
        Try
            If mbCustomerFormatting = True Then
                If bCityValidation = True Then
                    If bCityFeildIsEmpty Then
                        txtCity.Text = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtCity.Text)
                        bCityFeildIsEmpty = True
                        If txtCity.Text.Length > 0 Then
                            bCityFeildIsEmpty = False
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region

#Region "County Validation"
    ''' <summary>
    ''' Same pattern again, driven by the state/county flags.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtState.Leave
        Try
            If mbCustomerFormatting = True Then
                If bStateValidation = True Then
                    If bStateFeildIsEmpty Then
                        txtState.Text = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(txtState.Text)
                        bStateFeildIsEmpty = True
                        If txtState.Text.Length > 0 Then
                            bStateFeildIsEmpty = False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Suspect Label Right Click Option"

    Private Sub GroupBox6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox6.Enter

    End Sub
#End Region

#Region " Open Customer from Lead Screen  "
    ''' <summary>
    ''' Opens the customer linked to this lead (miCustomerUD). The customer row is fetched first. If
    ''' no row comes back, or the type is neither personal nor corporate, nothing happens.
    ''' </summary>
    Private Sub lblSuspectMsg_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSuspectMsg.LinkClicked

        Try
            Dim odt As DataTable
            ' If the result has no "tblCustomerSearch" table, Tables returns Nothing, and the next
            ' check stops the handler.
            odt = Calritro.View.Common.Common.oWS.CustomerListForSale(miCustomerUD, cSession.DealerCode).Tables("tblCustomerSearch")
            Dim blnFromCustomerSearch As Boolean
            blnFromCustomerSearch = True

            If Not (odt Is Nothing) AndAlso odt.Rows.Count > 0 Then
                If miCustomerType = CustomerTypeEnum.ePersonal Then 'personnal 
                    ' Rights are checked per customer type after the row is fetched. A denied
                    ' check shows a message and leaves without opening anything.
                    If Not frmUserRightsValidate.VerifyUserRight(USERCONTROLID.PERSONALCUSTOMERDETAILS, ACESSRIGHTS.VIEW, cSession.LogedInEmployeeID, False) Then
                        MsgBox("You are not authorized to view personal customer.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                    ' Only the first search row is handed to the customer form.
                    Dim omydatarow As DataRow = odt.Rows(0)
                    Dim ofrmCustomer As New frmCustomer
                    ofrmCustomer.CustomerID = miCustomerUD
                    ofrmCustomer.CalritroOwner = Me
                    ofrmCustomer.CustomerDataRow = omydatarow
                    ofrmCustomer.StartPosition = FormStartPosition.CenterParent
                    ' ShowDialog blocks until the customer form closes. A form shown modally is
                    ' not disposed on close, so the explicit Dispose releases it.
                    ofrmCustomer.ShowDialog()
                    ofrmCustomer.Dispose()

                ElseIf miCustomerType = CustomerTypeEnum.eCorporate Then 'corporat
                    If Not frmUserRightsValidate.VerifyUserRight(USERCONTROLID.CORPORATECUSTOMERDETAILS, ACESSRIGHTS.VIEW, cSession.LogedInEmployeeID, False) Then
                        MsgBox("You are not authorized to view corporate customer.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                    ' The corporate path ignores the fetched row and passes only the ID, with this
                    ' form as owner.
                    OpenB2BCustomerFromWebApplication(miCustomerUD, Me)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try


    End Sub
#End Region

#Region "Org Name,HouseName"

    ''' <summary>
    ''' Opens the customer created from this lead. Both the stored ID and the stored type must be
    ''' above zero, so the zero default of an Integer field means the link does nothing.
    ''' </summary>
    Private Sub lnkCreatedCustomer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCreatedCustomer.LinkClicked
        Try

            Dim odt As DataTable
            Dim blnFromCustomerSearch As Boolean
            blnFromCustomerSearch = True
            If intCreatedCustomerID > 0 AndAlso intCreatedCustomerType > 0 Then
                ' The customer row is fetched only after the ID/type guard passes. The rights
                ' checks and branching below mirror lblSuspectMsg_LinkClicked.
                odt = Calritro.View.Common.Common.oWS.CustomerListForSale(intCreatedCustomerID, cSession.DealerCode).Tables("tblCustomerSearch")
                If Not (odt Is Nothing) AndAlso odt.Rows.Count > 0 Then
                    If intCreatedCustomerType = CustomerTypeEnum.ePersonal Then 'personnal  
                        If Not frmUserRightsValidate.VerifyUserRight(USERCONTROLID.PERSONALCUSTOMERDETAILS, ACESSRIGHTS.VIEW, cSession.LogedInEmployeeID, False) Then
                            MsgBox("You are not authorized to view personal customer.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                        Dim omydatarow As DataRow = odt.Rows(0)
                        Dim ofrmCustomer As New frmCustomer
                        ofrmCustomer.CustomerID = intCreatedCustomerID
                        ofrmCustomer.CalritroOwner = Me
                        ofrmCustomer.CustomerDataRow = omydatarow
                        ofrmCustomer.StartPosition = FormStartPosition.CenterParent
                        ofrmCustomer.ShowDialog()
                        ofrmCustomer.Dispose()

                    ElseIf intCreatedCustomerType = CustomerTypeEnum.eCorporate Then 'corporat  
                        If Not frmUserRightsValidate.VerifyUserRight(USERCONTROLID.CORPORATECUSTOMERDETAILS, ACESSRIGHTS.VIEW, cSession.LogedInEmployeeID, False) Then
                            MsgBox("You are not authorized to view corporate customer.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                        ' As in the other link handler, a corporate customer opens by ID alone.
                        OpenB2BCustomerFromWebApplication(intCreatedCustomerID, Me)
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub

#End Region

#Region "Lead Type Changed function"

    ''' <summary>
    ''' A SelectedValue of 2 switches to the corporate layout and 1 to the personal one. Any other
    ''' value leaves the panels unchanged but still refreshes the mandatory-field labels below.
    ''' </summary>
    Private Sub cboCustomerType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCustomerType.SelectedIndexChanged


        'field visibility Change in corporate
        If cboCustomerType.SelectedValue = 2 Then
            ' Corporate shows the company, corporate and web contract panels, hides the personal
            ' and job panels, and swaps the communication-list tab for the contact tab.
            pnlCompany.Visible = True
            pnlCorporate.Visible = True
            pnlPersonal.Visible = False
            pnlWebContract.Visible = True
            pnlJobComp.Visible = False

            ' The Contains checks keep repeated type changes from adding a tab twice or removing
            ' one that is already gone. Inserting at index 1 puts the contact tab second.
            If tcMain.TabPages.Contains(tpContactAndCommunication) = False Then tcMain.TabPages.Insert(1, tpContactAndCommunication)
            If tcMain.TabPages.Contains(tpCommunicationList) = True Then tcMain.TabPages.Remove(tpCommunicationList)

            lblPotentialConnections.Visible = True
            txtPotentialConnections.Visible = True
            pnlVerifiedCorp.Visible = True
            pnlVerified.Visible = False
            ' The contact grid is rebound whenever the corporate layout is chosen, so it reflects
            ' mdsLeadContactOther.
            BindContactCommunication()
            ' Corporate forces the address type to 2. The personal branch only repaints the combo
            ' and leaves its value as it was.
            cboAddressType.SelectedValue = 2
            txtHouseName.Visible = True
            lblHouseName.Visible = True

        ElseIf cboCustomerType.SelectedValue = 1 Then

            pnlCompany.Visible = False
            pnlCorporate.Visible = False
            pnlPersonal.Visible = True
            pnlWebContract.Visible = False

            pnlJobComp.Visible = True

            If tcMain.TabPages.Contains(tpContactAndCommunication) = True Then tcMain.TabPages.Remove(tpContactAndCommunication)
            ' The personal layout appends the communication-list tab at the end rather than at a
            ' fixed index.
            If tcMain.TabPages.Contains(tpCommunicationList) = False Then tcMain.TabPages.Add(tpCommunicationList)
            lblPotentialConnections.Visible = False
            txtPotentialConnections.Visible = False
            lblHandset.Visible = True
            txtHandset.Visible = True
            pnlVerifiedCorp.Visible = False
            pnlVerified.Visible = True
            cboAddressType.Refresh()

            txtHouseName.Visible = False
            lblHouseName.Visible = False

        End If
        ' Mandatory labels are refreshed only when the form was not opened from a sale or a
        ' customer call. The field list is loaded once, kept in mdsLeadMandatoryFields, and reused
        ' on later changes.
        If FromSaleBase = False AndAlso FromCustomerCall = False Then
            If mdsLeadMandatoryFields Is Nothing Then
                LeadMandatoryFieldList()
            End If
            DisplayMandetoryLabels(mdsLeadMandatoryFields)
        End If

    End Sub

#End Region

#Region "New Contact "
    ''Lead Contact Creation for corporate only
    '######################################################################

    Private Sub btnNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewContact.Click
        ' Opens the corporate new-contact dialog, seeded with the lead's existing contacts.
        ' Unsaved contacts it returns go into mdsLeadContactOther. When a returned contact is
        ' primary, it also becomes the lead's main contact in mdsLead table 1, with its
        ' communications in table 3. Every returned communication is then added to the
        ' other-communication table.
        Try
            Dim odsDataSet, odsCreatedLeadContact As DataSet
            Dim dt As DataTable
            Dim dr, drAddcommRow, drAddRow As DataRow
            Dim drNewRow As DataRow
            Dim intoql As Integer
            ' The validation set is built once, kept in dsValidateNewContact, and reused by later
            ' clicks. It lists the communication types 7 and 9 that the dialog receives.
            If dsValidateNewContact Is Nothing Then
                dsValidateNewContact = New DataSet
                dt = New DataTable
                dt.TableName = "tblCommunicationType"
                dt.Columns.Add("CommunicationTypeID", GetType(System.Int32))
                dt.Columns.Add("Name", GetType(System.String))
                dt.Rows.Add(7, "Office Phone")
                dt.Rows.Add(9, "Office Email")
                dsValidateNewContact.Tables.Add(dt)
            End If

            Dim ofrmNewContact As New Calritro.View.Customer.frmLeadNewContactCorporate

            odsDataSet = New DataSet()

            ' The dialog's input table renames columns from tblLeadContactOther: JobTitle becomes
            ' Designation and bPrimaryContact becomes bMainContact. The order of the Rows.Add
            ' arguments must match the order of the columns added here.
            dt = New DataTable
            dt.TableName = "tblLeadContactAll"
            dt.Columns.Add("LeadContactID", GetType(System.Int32))
            dt.Columns.Add("TitleID", GetType(System.Int32))
            dt.Columns.Add("FirstName", GetType(System.String))
            dt.Columns.Add("LastName", GetType(System.String))
            dt.Columns.Add("Designation", GetType(System.String))
            dt.Columns.Add("bMainContact", GetType(System.Boolean))
            dt.Columns.Add("bDicisionMaker", GetType(System.Boolean))
            dt.Columns.Add("Birthday", GetType(System.DateTime))
            dt.Columns.Add("ContactCategoryID", GetType(System.Int32))

            If Not mdsLeadContactOther Is Nothing Then
                If Not mdsLeadContactOther.Tables("tblLeadContactOther") Is Nothing AndAlso mdsLeadContactOther.Tables("tblLeadContactOther").Rows.Count > 0 Then
                    For Each drAddRow In mdsLeadContactOther.Tables("tblLeadContactOther").Rows
                        dt.Rows.Add(drAddRow("LeadContactID"), drAddRow("TitleID"), drAddRow("FirstName"), drAddRow("LastName"), drAddRow("JobTitle"), drAddRow("bPrimaryContact"), drAddRow("bDicisionMaker"), drAddRow("Birthday"), drAddRow("ContactCategoryID"))
                    Next
                End If
            End If

            ' Merge copies the table's schema and rows into the dataset handed to the dialog.
            odsDataSet.Merge(dt)
            ofrmNewContact.InDataSet = odsDataSet
            ofrmNewContact.InValidateNewContact = dsValidateNewContact
            ofrmNewContact.StartPosition = FormStartPosition.CenterParent
            ofrmNewContact.ShowDialog()
            odsCreatedLeadContact = New DataSet()
            ' OutDataSet is read before the dialog is disposed. Whatever it returns replaces the
            ' empty dataset created on the line above.
            odsCreatedLeadContact = ofrmNewContact.OutDataSet
            ofrmNewContact.Dispose()

            If Not odsCreatedLeadContact Is Nothing Then
                If odsCreatedLeadContact.Tables.Contains("tblLeadContact") Then
                    ' Rows are processed only when the first returned contact has a null
                    ' LeadContactID, meaning it has not been saved yet. A returned set whose first
                    ' row already has an ID skips this block.
                    If odsCreatedLeadContact.Tables("tblLeadContact").Rows.Count > 0 AndAlso IsDBNull(odsCreatedLeadContact.Tables("tblLeadContact").Rows(0)("LeadContactID")) Then

                        For Each odr As DataRow In odsCreatedLeadContact.Tables("tblLeadContact").Rows
                            drAddcommRow = mdsLeadContactOther.Tables("tblLeadContactOther").NewRow()
                            ' Each new contact takes the counter's current value, and the counter
                            ' then counts down. With the counter at -1, two new contacts get -1
                            ' and -2, and the counter ends at -3.
                            drAddcommRow("LeadContactID") = intLeadContactCount
                            ' intoql keeps the ID of the last contact handled here, which ties the
                            ' communication rows added after the loop to that contact.
                            intoql = intLeadContactCount
                            intLeadContactCount = intLeadContactCount - 1
                            If mdsLead.Tables("tblLead").Rows.Count > 0 Then
                                ' OwnerID is filled only when the lead row exists. Otherwise it
                                ' stays null on the new contact.
                                drAddcommRow("OwnerID") = mdsLead.Tables("tblLead").Rows(0)("LeadID")
                            End If
                            drAddcommRow("DisplayName") = odr("FirstName") & " " & odr("LastName")
                            drAddcommRow("TitleID") = odr("TitleID")
                            drAddcommRow("FirstName") = odr("FirstName")
                            drAddcommRow("LastName") = odr("LastName")
                            drAddcommRow("JobTitle") = odr("Designation")
                            drAddcommRow("bPrimaryContact") = odr("bMainContact")
                            drAddcommRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                            drAddcommRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            drAddcommRow("ObjectTypeID") = 30
                            drAddcommRow("bDicisionMaker") = odr("bDicisionMaker")
                            drAddcommRow("Birthday") = odr("Birthday")
                            drAddcommRow("ContactCategoryID") = odr("ContactCategoryID")
                            mdsLeadContactOther.Tables("tblLeadContactOther").Rows.Add(drAddcommRow)

                            ' A primary new contact first clears the primary flag on every row
                            ' that Select returns as flagged in the other-contacts table. It then
                            ' becomes the lead's main contact in table 1.
                            If drAddcommRow("bPrimaryContact") Then
                                Dim drFilterRow() As DataRow
                                drFilterRow = mdsLeadContactOther.Tables("tblLeadContactOther").Select("bPrimaryContact = 1")
                                For findex As Integer = 0 To drFilterRow.Length - 1
                                    drFilterRow(findex)("bPrimaryContact") = False
                                Next
                                ' The lead's single main-contact row is overwritten with the
                                ' loop's current contact.
                                ' The in-memory IDs follow the new contact's temporary ID.
                                If mdsLead.Tables(1).Rows.Count > 0 Then
                                    drNewRow = mdsLead.Tables(1).Rows(0)
                                    drNewRow("LeadContactID") = drAddcommRow("LeadContactID")
                                    ' Both miLeadContactID and miContactID follow the new main
                                    ' contact's temporary ID. miContactID is also compared against
                                    ' table 3 below.
                                    miLeadContactID = drNewRow("LeadContactID")
                                    miContactID = drNewRow("LeadContactID")
                                    drNewRow("TitleID") = odr("TitleID")
                                    drNewRow("FirstName") = odr("FirstName")
                                    drNewRow("LastName") = odr("LastName")
                                    drNewRow("DisplayName") = odr("FirstName") & " " & odr("LastName")
                                    drNewRow("JobTitle") = odr("Designation")
                                    drNewRow("bPrimaryContact") = odr("bMainContact")
                                    drNewRow("bDicisionMaker") = odr("bDicisionMaker")
                                    drNewRow("Birthday") = odr("Birthday")
                                    drNewRow("ContactCategoryID") = odr("ContactCategoryID")
                                    ' A null bDelete counts as False. Only an explicit True marks
                                    ' the main contact inactive.
                                    If IIf(IsDBNull(odr("bDelete")), False, odr("bDelete")) Then
                                        drNewRow("bActive") = False
                                    End If

                                    If Not odsCreatedLeadContact Is Nothing Then
                                        If odsCreatedLeadContact.Tables.Contains("tblLeadContactCommunication") Then
                                            If odsCreatedLeadContact.Tables("tblLeadContactCommunication").Rows.Count > 0 Then
                                                ' Table 3 is emptied when its first row has a
                                                ' non-null LeadContactCommunicationID that differs
                                                ' from miContactID. Otherwise its rows stay, and the
                                                ' loop below updates or extends them.
                                                If mdsLead.Tables(3) Is Nothing = False Then
                                                    If mdsLead.Tables(3).Rows.Count > 0 Then
                                                        If mdsLead.Tables(3).Rows(0)("LeadContactCommunicationID") Is Nothing = False Then
                                                            If Not IsDBNull(mdsLead.Tables(3).Rows(0)("LeadContactCommunicationID")) AndAlso mdsLead.Tables(3).Rows(0)("LeadContactCommunicationID") <> miContactID Then
                                                                mdsLead.Tables(3).Rows.Clear()
                                                            End If
                                                        End If
                                                    End If
                                                End If

                                                For Each drCom As DataRow In odsCreatedLeadContact.Tables("tblLeadContactCommunication").Rows

                                                    Dim drArrayRow() As DataRow
                                                    ' Rows are matched on CommunicationTypeID alone. The
                                                    ' first match is overwritten and pointed at the new
                                                    ' contact; with no match, a new row is added.
                                                    drArrayRow = mdsLead.Tables(3).Select("CommunicationTypeID=" & drCom("CommunicationTypeID"))

                                                    If drArrayRow.Length = 0 Then
                                                        drAddRow = mdsLead.Tables(3).NewRow
                                                        ' This shares the countdown counter with the
                                                        ' other-communication rows below, so temporary
                                                        ' communication IDs stay distinct across both
                                                        ' tables.
                                                        drAddRow("LeadContactCommunicationID") = intLeadContactComCount
                                                        intLeadContactComCount = intLeadContactComCount - 1
                                                        drAddRow("LeadContactID") = drAddcommRow("LeadContactID")
                                                        drAddRow("CommunicationTypeID") = drCom("CommunicationTypeID")
                                                        drAddRow("CommunicationData") = drCom("CommunicationData")
                                                        drAddRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                                                        drAddRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                                        drAddRow("bPreferredMedium") = drCom("bPreferredMedium")
                                                        drAddRow("bDelete") = drCom("bDelete")
                                                        drAddRow("bPreferenceService") = drCom("bPreferenceService")
                                                        mdsLead.Tables(3).Rows.Add(drAddRow)
                                                    Else
                                                        drArrayRow(0)("LeadContactID") = drAddcommRow("LeadContactID")
                                                        drArrayRow(0)("CommunicationTypeID") = drCom("CommunicationTypeID")
                                                        drArrayRow(0)("CommunicationData") = drCom("CommunicationData")
                                                        drArrayRow(0)("InsertedEmployeeID") = cSession.LogedInEmployeeID
                                                        drArrayRow(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                                        drArrayRow(0)("bPreferredMedium") = drCom("bPreferredMedium")
                                                        drArrayRow(0)("bDelete") = drCom("bDelete")
                                                        drArrayRow(0)("bPreferenceService") = drCom("bPreferenceService")

                                                    End If
                                                Next

                                            End If
                                        End If
                                    End If

                                    ' mdsLeadContactComunication is rebuilt as a fresh copy of the
                                    ' lead's communication table before the lookups are rebound to
                                    ' it.
                                    mdsLeadContactComunication = New DataSet
                                    mdsLeadContactComunication.Merge(mdsLead.Tables("tblLeadContactCommunication"))

                                    BindLookupsDetails()

                                End If
                            End If

                        Next
                    End If
                End If
            End If


            ' This pass runs whether or not the block above added a contact. Every returned
            ' communication row is linked to intoql, so if no contact was added above, intoql
            ' keeps its initial 0.
            If Not odsCreatedLeadContact Is Nothing Then
                If odsCreatedLeadContact.Tables.Contains("tblLeadContactCommunication") Then
                    If odsCreatedLeadContact.Tables("tblLeadContactCommunication").Rows.Count > 0 Then
                        For Each drCom As DataRow In odsCreatedLeadContact.Tables("tblLeadContactCommunication").Rows

                            drAddRow = mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").NewRow()
                            drAddRow("LeadContactCommunicationID") = intLeadContactComCount
                            intLeadContactComCount = intLeadContactComCount - 1
                            drAddRow("LeadContactID") = intoql
                            drAddRow("CommunicationTypeID") = drCom("CommunicationTypeID")
                            drAddRow("CommunicationData") = drCom("CommunicationData")
                            drAddRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                            drAddRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            drAddRow("bPreferredMedium") = drCom("bPreferredMedium")
                            drAddRow("bDelete") = drCom("bDelete")
                            drAddRow("bPreferenceService") = drCom("bPreferenceService")
                            mdsLeadContactComunicationOther.Tables("tblLeadContactCommunicationOther").Rows.Add(drAddRow)
                        Next
                    End If
                End If
            End If
            ' The contact grid is rebound once at the end, after both datasets have been updated.
            BindContactCommunication()

        Catch ex As Exception
            ' Errors are shown and swallowed. Rows added or changed before the failure stay in the
            ' datasets.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region


End Class
