' Edits one contact inside a DataSet that the caller supplies. On load it fills the title combo
' and the communication grid's type list from web service lists. It copies the matching "Contact"
' row into the text boxes and copies that contact's "tblContactCommunication" rows into a private
' working DataSet that is bound to the grid. On OK it validates, then updates or adds the Contact
' row and merges the working rows back. After that it refreshes MobileNumber and Email on every
' contact row. Contact (or the DataSet constructor), ContactID and OwnerID must be set before the
' form is shown, because Load reads them.
Option Compare Text
Imports System.ComponentModel
Imports Calritro.View.Common
Public Class frmContactNew

#Region "Global variable"
    ''' <summary>
    ''' The caller's DataSet, which is edited in place, so the caller sees the changes after OK
    ''' without any copy being returned.
    ''' </summary>
    Private dsOtherContact As DataSet
    Dim iOwnerID, iContactID As Integer
    ''' <summary>
    ''' Working copy of only this contact's communication rows. Grid edits land here and reach
    ''' dsOtherContact only through SetContactCommiunication, so Cancel leaves the caller's
    ''' communication table as it was.
    ''' </summary>
    Dim dsBind As New DataSet
#End Region

#Region "Properties"

    Public Property Contact() As DataSet
        Get
            Return dsOtherContact

        End Get
        Set(ByVal value As DataSet)
            dsOtherContact = value
        End Set
    End Property

    Public Property ContactID() As Integer
        Get
            Return iContactID
        End Get
        Set(ByVal value As Integer)
            iContactID = value
        End Set
    End Property

    Public Property OwnerID() As Integer
        Get
            Return iOwnerID
        End Get
        Set(ByVal value As Integer)
            iOwnerID = value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByRef dsOtherContactsDetails As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dsOtherContact = dsOtherContactsDetails
    End Sub

#End Region

#Region "Form load"

    ''' <summary>
    ''' The order matters here. The title list must be bound before DisplayContact sets
    ''' SelectedValue, and the grid columns must exist before the grid is bound, since
    ''' AutoGenerateColumns is turned off.
    ''' </summary>
    Private Sub frmContactNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("contact", "")
            ListTitle()
            CreateGridColumnStyle()
            DisplayContact()
            BindContactCommiunication()
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "Events"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Nothing is written back unless validation passes. If a write step throws, the
            ' message is shown and the form stays open, but anything already written into the
            ' caller's DataSet stays.
            If ValidateContact() Then
                SetContact()
                SetContactCommiunication()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "Methods"
    'Title list
    Private Sub ListTitle()
        Try
            Dim dsTitle As DataSet
            Dim drToadd As DataRow
            ' The first title is preselected; for an existing contact, DisplayContact later
            ' replaces it with the stored TitleID.
            dsTitle = Common.oWS.TitleList(0, cSession.DealerCode)
            With cmbTitle
                .DisplayMember = "TitleName"
                .ValueMember = "TitleID"
                .DataSource = dsTitle.Tables(0)
                .SelectedIndex = 0
            End With
            dsTitle = Nothing
            drToadd = Nothing
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub CreateGridColumnStyle()
        Try

            mCommon.GridStyling(dgvCommunication)
            ' With auto generation off, only the two columns added below are shown, and any other
            ' column of the bound table stays hidden.
            dgvCommunication.AutoGenerateColumns = False
            dgvCommunication.EnableHeadersVisualStyles = False
            dgvCommunication.RowHeadersVisible = False
            dgvCommunication.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvCommunication.ScrollBars = ScrollBars.Both

            With dgvCommunication.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Communication Type ", "CommunicationTypeID", 145, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, ListCommunicationType(), "Name", "CommunicationTypeID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Communication Data", "CommunicationData", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function ListCommunicationType() As System.Data.DataView
        Try
            Dim dsCommunicationType As DataSet
            dsCommunicationType = Common.oWS.CommunicationTypeList(0, cSession.DealerCode)
            ' If the call fails, the message is shown and the function falls through, returning
            ' Nothing, so the combo column gets no list.
            Return dsCommunicationType.Tables("tblCommunicationType").DefaultView

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Sub BindContactCommiunication()
        Try
            ' Clone copies the schema only, so this first merge creates an empty
            ' tblContactCommunication in dsBind. The second merge then copies in just the rows for
            ' iContactID. For example, contact 7 with a type 2 and a type 3 row gives dsBind those
            ' two rows, while an ID with no rows leaves an empty grid.
            dsBind.Merge(dsOtherContact.Tables("tblContactCommunication").Clone())
            dsBind.Merge(dsOtherContact.Tables("tblContactCommunication").Select("ContactID =" & iContactID), True, MissingSchemaAction.AddWithKey)

            If dsBind.Tables("tblContactCommunication") IsNot Nothing Then

                dgvCommunication.DataSource = dsBind.Tables("tblContactCommunication").DefaultView

            End If

            ' Only cells in rows present at binding time are coloured.
            GridStylingSetEditableColor(dgvCommunication)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Cloning the current style and applying it back changes only the back colour and keeps the
    ''' cell's other style settings.
    ''' </summary>
    Public Sub GridStylingSetEditableColor(ByRef dgv As DataGridView)
        Try
            For Each row As DataGridViewRow In dgv.Rows
                For Each cell As DataGridViewCell In row.Cells
                    If cell.ReadOnly = False Then
                        Dim style As DataGridViewCellStyle = cell.Style.Clone()
                        style.BackColor = mCommon.EditableGridColumnColour
                        cell.Style.ApplyStyle(style)
                    End If
                Next

            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub


    Private Sub SetContact()
        Try
            Dim row As DataRow
            ' Updates the existing row when ContactID matches; otherwise it adds a new row with
            ' that ContactID. Both branches build DisplayName as first name, a space, then last
            ' name, and both clear bPrimaryContact to DBNull.
            If dsOtherContact.Tables("Contact").Select("ContactID =" & iContactID).Length > 0 Then
                row = dsOtherContact.Tables("Contact").Select("ContactID =" & iContactID)(0)
                row("TitleID") = cmbTitle.SelectedValue
                row("Title") = cmbTitle.Text
                row("DisplayName") = txtFirstName.Text & " " & txtLastName.Text
                row("FirstName") = txtFirstName.Text
                row("LastName") = txtLastName.Text
                row("JobTitle") = txtJobTitle.Text
                row("Comments") = txtComment.Text
                row("OwnerID") = iOwnerID
                row("bPrimaryContact") = DBNull.Value
            Else
                row = dsOtherContact.Tables("Contact").NewRow()
                ' The row is attached to the table first, so each assignment below writes into a
                ' row that already belongs to the table.
                dsOtherContact.Tables("Contact").Rows.Add(row)
                row("ContactID") = iContactID
                row("TitleID") = cmbTitle.SelectedValue
                row("Title") = cmbTitle.Text
                row("DisplayName") = txtFirstName.Text & " " & txtLastName.Text
                row("FirstName") = txtFirstName.Text
                row("LastName") = txtLastName.Text
                row("JobTitle") = txtJobTitle.Text
                row("Comments") = txtComment.Text
                row("OwnerID") = iOwnerID
                row("bPrimaryContact") = DBNull.Value
            End If

        Catch ex As Exception
            ' Rethrown so that btnOK_Click shows the message and does not close the dialog.
            Throw
        End Try
    End Sub

    Private Sub SetContactCommiunication()
        Try
            Dim row As DataRow
            Dim rowToDelete As DataRow
            Dim rowContact As DataRow
            Dim iTempContactID As Integer
            ' Stamps the contact ID and the logged-in employee on rows added or changed in the
            ' grid; unchanged rows keep their stored values.
            For Each row In dsBind.Tables("tblContactCommunication").Select("", Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                row("ContactID") = iContactID
                row("InsertedEmployeeID") = cSession.LogedInEmployeeID
            Next
            ' All of the contact's existing communication rows in the caller's table are marked
            ' deleted, and the Merge then copies dsBind's rows in, so the contact's communication
            ' set afterwards comes from the grid.
            For Each rowToDelete In dsOtherContact.Tables("tblContactCommunication").Select("ContactID =" & iContactID)
                rowToDelete.Delete()
            Next
            dsOtherContact.Merge(dsBind)

            ' Recomputed for every contact, not just the edited one. MobileNumber comes from the
            ' first row with CommunicationTypeID 2 and Email from type 3, and each is blank when
            ' there is none. For example, a contact with one type 2 row holding "0123" ends with
            ' MobileNumber "0123" and Email "".
            For Each rowContact In dsOtherContact.Tables("Contact").Rows
                iTempContactID = rowContact("ContactID")
                rowContact("MobileNumber") = ""
                rowContact("Email") = ""
                ' Select with only a filter skips deleted rows, so the rows marked deleted above
                ' are never picked here.
                If dsOtherContact.Tables("tblContactCommunication").Select("ContactID =" & iTempContactID & "and CommunicationTypeID=2 ").Length > 0 Then
                    rowContact("MobileNumber") = dsOtherContact.Tables("tblContactCommunication").Select("ContactID =" & iTempContactID & "and CommunicationTypeID=2 ")(0)("CommunicationData")
                End If
                If dsOtherContact.Tables("tblContactCommunication").Select("ContactID =" & iTempContactID & "and CommunicationTypeID=3 ").Length > 0 Then
                    rowContact("Email") = dsOtherContact.Tables("tblContactCommunication").Select("ContactID =" & iTempContactID & "and CommunicationTypeID=3 ")(0)("CommunicationData")
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub DisplayContact()
        Try
            Dim row As DataRow
            ' When no row matches, the fields stay blank and the title stays on the first item.
            ' Prefixing "" turns a DBNull value into an empty string.
            If dsOtherContact.Tables("Contact").Select("ContactID=" & iContactID).Length > 0 Then
                row = dsOtherContact.Tables("Contact").Select("ContactID=" & iContactID)(0)

                cmbTitle.SelectedValue = row("TitleID")
                txtFirstName.Text = "" & row("FirstName")
                txtLastName.Text = "" & row("LastName")
                txtJobTitle.Text = "" & row("JobTitle")
                txtComment.Text = "" & row("Comments")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function ValidateContact() As Boolean
        Try

            Dim row As DataRow
            If txtFirstName.Text = "" Then
                MessageBox.Show("Please enter first name.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf txtLastName.Text = "" Then
                MessageBox.Show("Please enter last name.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                ' Grid rows are checked only when dsBind has changes, and then only added or
                ' modified rows. A type above 0 with DBNull data is rejected, and a missing or 0
                ' type with data present is rejected. For example, type 3 with no data gives the
                ' communication data message, while an empty string is not DBNull and passes.
                If dsBind.GetChanges IsNot Nothing Then
                    For Each row In dsBind.Tables("tblContactCommunication").Select("", Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                        If IIf(IsDBNull(row("CommunicationTypeID")), 0, row("CommunicationTypeID")) > 0 And IsDBNull(row("CommunicationData")) Then
                            MessageBox.Show("Please enter communication data.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        ElseIf IIf(IsDBNull(row("CommunicationTypeID")), 0, row("CommunicationTypeID")) = 0 And Not IsDBNull(row("CommunicationData")) Then
                            MessageBox.Show("Please enter communication type.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        End If
                    Next
                End If
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            ' Any unexpected error counts as a failed validation, so the form stays open.
            Return False
        End Try
    End Function

#End Region

End Class
