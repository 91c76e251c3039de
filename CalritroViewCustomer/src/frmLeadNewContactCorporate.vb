' Builds a contact editor from InDataSet and returns the edited contact as a new DataSet. The load
' binds the title, category and communication-type lists from the web service, then ShowContact
' copies the first tblLeadContact row into the controls and the communication rows into
' mdtCommunication, which the grid edits. OK checks for a name, writes one tblLeadContact row with
' fixed column names and hands on a copy of mdtCommunication. The Value and Flag helpers let the
' load read rows that lack a column or hold DBNull.
Imports Calritro.View.Common

''' <summary>
''' Adds or edits a contact of a corporate lead or dealer. InDataSet brings the contact being
''' edited (tblLeadContact, none for a new one), its communications (tblLeadContactCommunication;
''' rows with bDisable set stay read-only) and every contact of the owner (tblLeadContactAll).
''' InValidateNewContact may limit the communication types offered (tblCommunicationType).
''' OK hands the contact back in OutDataSet: one tblLeadContact row (LeadContactID left empty, the
''' caller keeps its own IDs) and the communications; Cancel leaves OutDataSet Nothing.
''' </summary>
Public Class frmLeadNewContactCorporate

    Private mdsIn As DataSet
    Private mdsValidateNewContact As DataSet
    Private mdsOut As DataSet
    ''' <summary>
    ''' The grid's own table; OK hands on a copy of it rather than the table itself.
    ''' </summary>
    Private mdtCommunication As DataTable

    Public Property InDataSet() As DataSet
        Get
            Return mdsIn
        End Get
        Set(ByVal value As DataSet)
            mdsIn = value
        End Set
    End Property

    Public Property InValidateNewContact() As DataSet
        Get
            Return mdsValidateNewContact
        End Get
        Set(ByVal value As DataSet)
            mdsValidateNewContact = value
        End Set
    End Property

    Public ReadOnly Property OutDataSet() As DataSet
        Get
            Return mdsOut
        End Get
    End Property

    ''' <summary>The current primary contact may not be deleted.</summary>
    Public Property bDesableDelete As Boolean

    ''' <summary>Set when a communication of the contact was already used (contacted), so the
    ''' contact may not be deleted.</summary>
    Public Property bInactiveDeleteContact As Boolean

    ''' <summary>The owner's customer type (6 for a dealer's contact, which may be given access to
    ''' the portal).</summary>
    Public Property CustomerTypeID As Integer

    ''' <summary>A dealer contact's portal user (tblEmployee row) and its roles, handed through.</summary>
    Public Property EmployeeData As DataSet
    Public Property EmployeePermissionData As DataSet

    Private Sub frmLeadNewContactCorporate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failing list call jumps to the message and skips ShowContact, leaving the form
            ' empty.
            Dim dsTitle As DataSet = Common.oWS.TitleList(0, cSession.DealerCode)
            cboTitle.DisplayMember = "TitleName"
            cboTitle.ValueMember = "TitleID"
            cboTitle.DataSource = dsTitle.Tables(0)
            Dim dsCategory As DataSet = Common.oWS.ContactCategoryList(0, cSession.DealerCode)
            cboContactCategory.DisplayMember = "Name"
            cboContactCategory.ValueMember = "ContactCategoryID"
            cboContactCategory.DataSource = dsCategory.Tables(0)

            ' A tblCommunicationType table in InValidateNewContact replaces the full list from the
            ' web service, so only those types can be chosen in the grid.
            Dim tblType As DataTable
            If mdsValidateNewContact IsNot Nothing AndAlso mdsValidateNewContact.Tables.Contains("tblCommunicationType") Then
                tblType = mdsValidateNewContact.Tables("tblCommunicationType")
            Else
                tblType = Common.oWS.CommunicationTypeList(0, cSession.DealerCode).Tables(0)
            End If
            colCommunicationType.DisplayMember = "Name"
            colCommunicationType.ValueMember = "CommunicationTypeID"
            colCommunicationType.DataSource = tblType

            chkPortalAccess.Visible = (CustomerTypeID = 6)
            ' Delete is locked when either the primary-contact rule or the already-contacted rule
            ' applies.
            chkDelete.Enabled = Not (bDesableDelete OrElse bInactiveDeleteContact)
            ' Runs after the combo boxes are bound, so the TitleID and ContactCategoryID it sets
            ' as SelectedValue can match an item.
            ShowContact()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowContact()
        ' The table is rebuilt on every call with the columns the grid and OK use; with no
        ' InDataSet the grid gets it empty, as for a new contact.
        mdtCommunication = New DataTable("tblLeadContactCommunication")
        mdtCommunication.Columns.Add("LeadContactCommunicationID", GetType(Integer))
        mdtCommunication.Columns.Add("CommunicationTypeID", GetType(Integer))
        mdtCommunication.Columns.Add("CommunicationData", GetType(String))
        mdtCommunication.Columns.Add("bPreferredMedium", GetType(Boolean))
        mdtCommunication.Columns.Add("bPreferenceService", GetType(Boolean))
        mdtCommunication.Columns.Add("bDisable", GetType(Boolean))
        mdtCommunication.Columns.Add("bDelete", GetType(Boolean))
        If mdsIn Is Nothing Then
            dgvCommunication.DataSource = mdtCommunication
            Exit Sub
        End If
        ' Only the first tblLeadContact row is read; an empty table leaves the fields blank, as
        ' for a new contact.
        If mdsIn.Tables.Contains("tblLeadContact") AndAlso mdsIn.Tables("tblLeadContact").Rows.Count > 0 Then
            Dim dr As DataRow = mdsIn.Tables("tblLeadContact").Rows(0)
            If Not IsDBNull(dr("TitleID")) Then cboTitle.SelectedValue = dr("TitleID")
            txtFirstName.Text = Value(dr, "FirstName")
            txtLastName.Text = Value(dr, "LastName")
            ' Either input name is read (Designation or JobTitle, bMainContact or
            ' bPrimaryContact), while OK always writes Designation and bMainContact.
            txtDesignation.Text = Value(dr, If(dr.Table.Columns.Contains("Designation"), "Designation", "JobTitle"))
            chkMainContact.Checked = Flag(dr, If(dr.Table.Columns.Contains("bMainContact"), "bMainContact", "bPrimaryContact"))
            chkDecisionMaker.Checked = Flag(dr, "bDicisionMaker")
            chkPortalAccess.Checked = Flag(dr, "bAllowedAccessToPortal")
            ' The birthday box is ticked only when the column exists and holds a value, and OK
            ' reads the date back only when it is ticked.
            dtpBirthday.Checked = dr.Table.Columns.Contains("Birthday") AndAlso Not IsDBNull(dr("Birthday"))
            If dtpBirthday.Checked Then dtpBirthday.Value = CDate(dr("Birthday"))
            If dr.Table.Columns.Contains("ContactCategoryID") AndAlso Not IsDBNull(dr("ContactCategoryID")) Then cboContactCategory.SelectedValue = dr("ContactCategoryID")
        End If
        If mdsIn.Tables.Contains("tblLeadContactCommunication") Then
            For Each dr As DataRow In mdsIn.Tables("tblLeadContactCommunication").Rows
                ' Flag turns missing or DBNull flags into False, and bDelete starts False for
                ' every row.
                mdtCommunication.Rows.Add(dr("LeadContactCommunicationID"), dr("CommunicationTypeID"), dr("CommunicationData"), Flag(dr, "bPreferredMedium"), Flag(dr, "bPreferenceService"), Flag(dr, "bDisable"), False)
            Next
        End If
        dgvCommunication.DataSource = mdtCommunication
        For Each oRow As DataGridViewRow In dgvCommunication.Rows
            ' Rows whose bDisable was True become read-only; the grid's new-row placeholder is
            ' skipped.
            If Not oRow.IsNewRow AndAlso CBool(If(oRow.Cells("colDisable").Value, False)) Then oRow.ReadOnly = True
        Next
    End Sub

    ''' <summary>
    ''' Returns an empty string for a missing column or DBNull, so the text boxes never get a null.
    ''' </summary>
    Private Shared Function Value(ByVal dr As DataRow, ByVal sColumn As String) As String
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return ""
        Return dr(sColumn).ToString()
    End Function

    ''' <summary>
    ''' True only when the column exists, is not DBNull and converts to True; a row without
    ''' bDicisionMaker gives False.
    ''' </summary>
    Private Shared Function Flag(ByVal dr As DataRow, ByVal sColumn As String) As Boolean
        Return dr.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(dr(sColumn)) AndAlso CBool(dr(sColumn))
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' EndEdit commits a cell still being edited into mdtCommunication before it is copied.
        dgvCommunication.EndEdit()
        ' One of the two names is enough; only both blank is refused.
        If txtFirstName.Text.Trim() = "" AndAlso txtLastName.Text.Trim() = "" Then
            MessageBox.Show("Please enter the contact's name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFirstName.Focus()
            Exit Sub
        End If
        Dim ds As New DataSet
        Dim tblContact As DataTable = ds.Tables.Add("tblLeadContact")
        For Each oColumn In {New With {.Name = "LeadContactID", .Type = GetType(Integer)}, New With {.Name = "TitleID", .Type = GetType(Integer)},
                             New With {.Name = "FirstName", .Type = GetType(String)}, New With {.Name = "LastName", .Type = GetType(String)},
                             New With {.Name = "Designation", .Type = GetType(String)}, New With {.Name = "bMainContact", .Type = GetType(Boolean)},
                             New With {.Name = "bDicisionMaker", .Type = GetType(Boolean)}, New With {.Name = "Birthday", .Type = GetType(Date)},
                             New With {.Name = "ContactCategoryID", .Type = GetType(Integer)}, New With {.Name = "bDelete", .Type = GetType(Boolean)},
                             New With {.Name = "bAllowedAccessToPortal", .Type = GetType(Boolean)}, New With {.Name = "bActive", .Type = GetType(Boolean)}}
            tblContact.Columns.Add(oColumn.Name, oColumn.Type)
        Next
        ' LeadContactID stays DBNull; an unselected title or category gives DBNull; the birthday
        ' keeps only its date part; bActive is the opposite of bDelete, so a contact marked for
        ' deletion goes back with bDelete True and bActive False.
        tblContact.Rows.Add(DBNull.Value, If(cboTitle.SelectedValue, DBNull.Value), txtFirstName.Text.Trim(), txtLastName.Text.Trim(), txtDesignation.Text.Trim(),
                            chkMainContact.Checked, chkDecisionMaker.Checked, If(dtpBirthday.Checked, CObj(dtpBirthday.Value.Date), DBNull.Value),
                            If(cboContactCategory.SelectedValue, DBNull.Value), chkDelete.Checked, chkPortalAccess.Checked, Not chkDelete.Checked)
        Dim tblCommunication As DataTable = mdtCommunication.Copy()
        ' Empty communications are dropped only when new (no LeadContactCommunicationID); a row
        ' with ID 7 whose data was cleared stays in, while a new row left empty is removed.
        For Each dr As DataRow In tblCommunication.Select("CommunicationData IS NULL OR CommunicationData = ''")
            If IsDBNull(dr("LeadContactCommunicationID")) Then tblCommunication.Rows.Remove(dr)
        Next
        ds.Tables.Add(tblCommunication)
        mdsOut = ds
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mdsOut = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
