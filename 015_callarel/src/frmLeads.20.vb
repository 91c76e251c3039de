' Sets up the grid that lists a lead contact's communication entries, checks each entry as it is
' typed, and copies the grid rows into the lead dataset's fourth table when the tab is left.
' CommunicationListColumnStyle defines the columns, and BindCommunicationList binds the grid to
' the first table of mdsLeadContactComunicationOther. The edit handlers check the format of each
' entry and reject a second entry with the same type and data. They also clear the data when the
' type changes. The Leave handler then inserts or updates matching rows in mdsLead.Tables(3),
' using intLeadContactComCount for new IDs. Option Compare Text makes the string comparisons
' below, including the duplicate check, case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports salestartransactions.TransactionScopeHelper
Imports calritro.cardtransaction
Imports System.Web


Partial Public Class frmLeads
    Inherits frmBase

    Enum CustomerFieldValidationLevel As Short
        NonConnection = 1
        ConnectionPrePay = 2
        ConnectionNewContact = 3

    End Enum

#Region "CommunicationType"

    ''' <summary>
    ''' The event handlers look columns up by the strings CommunicationTypeID, CommunicationData,
    ''' bPreferredMedium and bPreferenceService, which match the second arguments passed here.
    ''' Columns 0 and 6 are hidden by position, so reordering these Add calls changes which columns
    ''' are hidden.
    ''' </summary>
    Private Sub CommunicationListColumnStyle()
        mCommon.GridStyling(Me.dgvCommunicationList)
        With Me.dgvCommunicationList
            .AutoGenerateColumns = False
            .MultiSelect = False
            ' Allowing added rows puts a placeholder new row in the grid, and that row is counted
            ' by the duplicate loop in CellValidating.
            .AllowUserToAddRows = True
            .AllowUserToResizeRows = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With

        With Me.dgvCommunicationList.Columns
            .Clear()

            .Add(AddDataGridViewColumn("LeadContactCommunicationID", "LeadContactCommunicationID", 50))
            ' The combo shows the Name of each CommunicationTypeSelect row and stores its
            ' CommunicationTypeID in the cell.
            .Add(AddDataGridViewColumn("Communication Type", "CommunicationTypeID", 150, , , mCommon.GridColumnType.ComboColumn, , , Me.CommunicationTypeSelect.DefaultView, "Name", "CommunicationTypeID"))
            .Add(AddDataGridViewColumn("Communication Data", "CommunicationData", 150))
            .Add(AddDataGridViewColumn("Comments", "Comments", 150))
            .Add(AddDataGridViewColumn("Preferred Medium", "bPreferredMedium", 70, DataGridViewContentAlignment.MiddleCenter, , mCommon.GridColumnType.BoolColumn))
            .Add(AddDataGridViewColumn("TPS/FPS/MPS", "bPreferenceService", 90, DataGridViewContentAlignment.MiddleCenter, , mCommon.GridColumnType.BoolColumn))
            .Add(AddDataGridViewColumn("LeadContactID", "LeadContactID", 50))
        End With
        Me.dgvCommunicationList.Columns(0).Visible = False
        Me.dgvCommunicationList.Columns(6).Visible = False
        Me.dgvCommunicationList.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvCommunicationList.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells


    End Sub
    ''' <summary>
    ''' Has no return type and assigns no result, so it returns Nothing. When the dataset is Nothing
    ''' the grid keeps its current source.
    ''' </summary>
    Private Function BindCommunicationList()


        If Not mdsLeadContactComunicationOther Is Nothing Then
            Me.dgvCommunicationList.DataSource = Me.mdsLeadContactComunicationOther.Tables(0)

        End If
    End Function

    ''' <summary>
    ''' Validates only the CommunicationData column. The listed type IDs go through phone
    ''' validation, and types 3 and 9 go through email validation. Setting e.Cancel keeps the user
    ''' in the cell until the value passes. An empty value skips the format checks but still goes
    ''' through the duplicate check.
    ''' </summary>
    Private Sub dgvCommunicationList_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvCommunicationList.CellValidating
        Try
            If e.ColumnIndex = Me.dgvCommunicationList.Columns("CommunicationData").Index Then
                Dim Cnt As Integer
                If Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 1 _
                    Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 2 _
                    Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 4 _
                    Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 7 _
                     Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 8 _
                    Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 10 _
                     Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 11 _
                      Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 12 _
                      Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 13 _
                      Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 14 _
                       Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 15 _
                      Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 16 _
                       Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 18 Then
                    If e.FormattedValue <> "" Then
                        ' A failed phone check cancels without a message box here, while a failed
                        ' email check shows one.
                        If Not mCommon.ValidatePhoneNumber(e.FormattedValue, True) Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                ElseIf Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 3 _
                    Or Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value = 9 Then
                    If e.FormattedValue <> "" Then
                        If mCommon.ValidateEmail(e.FormattedValue) = False Then
                            MessageBox.Show("Please enter valid Email", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                End If
                ' An empty entry counts as a duplicate of another row of the same type whose data
                ' is empty or DBNull, because Convert.ToString turns DBNull into an empty string.
                ' For example, two type-3 rows with no data would block each other.
                For Cnt = 0 To Me.dgvCommunicationList.Rows.Count - 1 Step 1
                    If e.RowIndex <> Cnt Then
                        If Convert.ToString(e.FormattedValue) = Convert.ToString(Me.dgvCommunicationList.Rows(Cnt).Cells("CommunicationData").Value) _
                             And Convert.ToString(Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationTypeID").Value) = Convert.ToString(Me.dgvCommunicationList.Rows(Cnt).Cells("CommunicationTypeID").Value) Then
                            MessageBox.Show("Communication data already exist.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Once the type cell has been edited, any existing data is cleared so it must be entered again
    ''' and validated against the new type's format.
    ''' </summary>
    Private Sub dgvCommunicationList_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCommunicationList.CellEndEdit
        If e.ColumnIndex = Me.dgvCommunicationList.Columns("CommunicationTypeID").Index Then
            If IIf(IsDBNull(Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationData").Value), "", Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationData").Value) <> "" Then
                Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationData").Value = DBNull.Value
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs before the type cell is edited and data is present. Answering No cancels the edit, so
    ''' the data cleared in CellEndEdit is kept.
    ''' </summary>
    Private Sub dgvCommunicationList_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCommunicationList.CellBeginEdit
        If IIf(IsDBNull(Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationData").Value), "", Me.dgvCommunicationList.Rows(e.RowIndex).Cells("CommunicationData").Value) <> "" And e.ColumnIndex = Me.dgvCommunicationList.Columns("CommunicationTypeID").Index Then
            If MessageBox.Show("Contact Data will be lost. Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Merges the grid rows into mdsLead.Tables(3), stamping each one with the current miContactID.
    ''' </summary>
    Private Sub tpCommunicationList_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpCommunicationList.Leave
        If Not Me.mdsLeadContactComunicationOther Is Nothing Then
            If Not Me.mdsLeadContactComunicationOther.Tables.Count <= 0 Then
                If Not Me.mdsLeadContactComunicationOther.Tables(0).Rows.Count <= 0 Then
                    For Each drFormData As DataRow In Me.mdsLeadContactComunicationOther.Tables(0).Rows
                        Dim drLeadContactCommunicationData() As DataRow
                        Dim drNew As DataRow
                        drFormData("LeadContactID") = Me.miContactID
                        ' A grid row with a DBNull ID searches for 0, so it matches any table row
                        ' whose ID is null or 0. If such a row exists, it is updated instead of a
                        ' new row being inserted.
                        drLeadContactCommunicationData = Me.mdsLead.Tables(3).Select("IsNull(LeadContactCommunicationID,0)=" & IIf(IsDBNull(drFormData("LeadContactCommunicationID")), 0, drFormData("LeadContactCommunicationID")))
                        If drLeadContactCommunicationData.Length <= 0 Then
                            ' The new ID is written to both the table row and the grid row, so
                            ' leaving the tab again finds this row and updates it instead of
                            ' adding it twice. For example, with the counter at -1, the row gets
                            ' -1 and the counter becomes -2.
                            drNew = Me.mdsLead.Tables(3).NewRow
                            drNew("LeadContactCommunicationID") = Me.intLeadContactComCount
                            drFormData("LeadContactCommunicationID") = Me.intLeadContactComCount
                            Me.intLeadContactComCount -= 1
                            drNew("LeadContactID") = Me.miContactID
                            drNew("CommunicationTypeID") = drFormData("CommunicationTypeID")
                            drNew("CommunicationData") = drFormData("CommunicationData")
                            drNew("InsertedEmployeeID") = cSession.LogedInEmployeeID
                            drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            drNew("bPreferredMedium") = drFormData("bPreferredMedium")
                            drNew("bDelete") = drFormData("bDelete")
                            drNew("bPreferenceService") = drFormData("bPreferenceService")
                            Me.mdsLead.Tables(3).Rows.Add(drNew)
                        Else
                            drLeadContactCommunicationData(0)("CommunicationTypeID") = drFormData("CommunicationTypeID")
                            drLeadContactCommunicationData(0)("CommunicationData") = drFormData("CommunicationData")
                            ' InsertedEmployeeID is kept once it is set; only UpdatedEmployeeID is
                            ' refreshed on each merge.
                            If IsDBNull(drLeadContactCommunicationData(0)("InsertedEmployeeID")) Then drLeadContactCommunicationData(0)("InsertedEmployeeID") = cSession.LogedInEmployeeID
                            drLeadContactCommunicationData(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            drLeadContactCommunicationData(0)("bPreferredMedium") = drFormData("bPreferredMedium")
                            drLeadContactCommunicationData(0)("bDelete") = drFormData("bDelete")
                            drLeadContactCommunicationData(0)("bPreferenceService") = drFormData("bPreferenceService")
                        End If
                    Next
                End If
            End If

        End If
        ' Runs even when there were no rows to merge.
        Me.BindLookupsDetails()

    End Sub


    ''' <summary>
    ''' Checkbox cells otherwise commit only when the cell is left. Committing on the first change
    ''' makes the new tick state reach the bound row at once. If CurrentCell is Nothing, the
    ''' exception is caught and nothing is committed.
    ''' </summary>
    Private Sub dgvCommunicationList_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCommunicationList.CurrentCellDirtyStateChanged
        Try
            If Me.dgvCommunicationList.Columns(Me.dgvCommunicationList.CurrentCell.ColumnIndex).Name = "bPreferredMedium" Then
                Me.dgvCommunicationList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
            If Me.dgvCommunicationList.Columns(Me.dgvCommunicationList.CurrentCell.ColumnIndex).Name = "bPreferenceService" Then
                Me.dgvCommunicationList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
