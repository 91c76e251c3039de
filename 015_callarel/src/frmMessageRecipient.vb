' Lets the user pick message recipients as employees, sites or security groups, and writes the
' choice back into the composer form that owns this dialog. All data lives in the owner's dataset,
' reached through dsMain, so the owner reference must be set (done first in Load) before any table
' is read. Picking a type in the combo stores the type ID and rebinds the grid to the matching
' table. On OK the ticked grid rows are turned into rows of tblMessageRecipient or tblMessageSite,
' and a display string and the type ID are pushed to the owner.
Option Explicit On

Imports Calritro.View.Common.mCommon

Public Class frmMessageRecipient
    Inherits callarel.frmBase

    ''' <summary>
    ''' Passes straight through to the owner's dataset, so it throws if read before ofrmOwner is
    ''' assigned in Load.
    ''' </summary>
    Public Property dsMain() As DataSet
        Get
            Return ofrmOwner.dsMain
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.dsMain = value
        End Set
    End Property
    Private dsRecipientType As System.Data.DataSet
    Public ofrmOwner As callarel.frmMessageComposer
    ''' <summary>
    ''' Stays 0 until the combo selects a type with an ID above 0; with 0, AssignRecipientData
    ''' matches no case.
    ''' </summary>
    Private fMessageTypeID As Integer

#Region "Property Getter"
    ReadOnly Property MessageTypeID() As Integer
        Get
            Return fMessageTypeID
        End Get
    End Property
    ReadOnly Property LoggedInEmployeeID() As Integer
        Get
            Return ofrmOwner.LoggedInEmployeeID
        End Get
    End Property
#End Region

#Region "Private Sub"

    ''' <summary>
    ''' Chooses the grid's source by type: 1 binds tblEmployee, 2 tblSite, 3 tblSecurityGroup; any
    ''' other value leaves the grid as it was. Columns are cleared and rebuilt each time because
    ''' AutoGenerateColumns is off, and the second argument is the name AssignRecipientData later
    ''' reads cells by (bSelected, FullName, Name).
    ''' </summary>
    Private Sub CreateGridColumns(ByVal RecipientType As Short)
        Select Case RecipientType
            Case 1
                Try
                    dgvRecipient.DataSource = dsMain.Tables("tblEmployee").DefaultView
                    With dgvRecipient.Columns
                        .Clear()
                        .Add(AddDataGridViewColumn("Select", "bSelected", 50, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("Name", "FullName", 300, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    End With
                Catch ex As Exception
                    Throw ex
                End Try
            Case 2
                Try
                    dgvRecipient.DataSource = dsMain.Tables("tblSite").DefaultView
                    With dgvRecipient.Columns
                        .Clear()
                        .Add(AddDataGridViewColumn("Select", "bSelected", 50, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("Name", "Name", 300, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    End With
                Catch ex As Exception
                    Throw ex
                End Try
            Case 3
                Try
                    dgvRecipient.DataSource = dsMain.Tables("tblSecurityGroup").DefaultView
                    With dgvRecipient.Columns
                        .Clear()
                        .Add(AddDataGridViewColumn("Select", "bSelected", 50, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("Name", "Name", 300, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    End With
                Catch ex As Exception
                    Throw ex
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Errors here are shown in a message box instead of propagating, so Load carries on with a
    ''' partly styled grid.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsReadOnly As Boolean = False)
        Try
            GridStyling(dgvRecipient)
            With dgvRecipient
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .AllowUserToAddRows = False

            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub BindLookUpData(ByVal ds As DataSet)

        ' The handler below reads MessageTypeID from the selected row directly, so it does not
        ' depend on ValueMember being set before DataSource fires a selection change.
        With cmbRecipientType
            .Items.Clear()
            ' A copy is bound, so the combo's rows are separate from the dataset's tblMessageType.
            .DataSource = ds.Tables("tblMessageType").Copy
            .ValueMember = "MessageTypeID"
            .DisplayMember = "Name"
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds both recipient tables from scratch on every call, so pressing OK again replaces
    ''' earlier choices rather than adding to them.
    ''' </summary>
    Private Sub AssignRecipientData()
        dsMain.Tables("tblMessageRecipient").Clear()
        dsMain.Tables("tblMessageSite").Clear()

        Dim tblMessageRecipient As DataTable
        Dim tblMessageSite As DataTable
        Dim msgRecipientRow As DataRow
        tblMessageRecipient = dsMain.Tables("tblMessageRecipient")
        tblMessageSite = dsMain.Tables("tblMessageSite")
        Dim RecipientString As String = ""

        ' Type 1 writes one tblMessageRecipient row per ticked employee, type 2 one tblMessageSite
        ' row per ticked site, and type 3 expands each ticked group into its members in
        ' tblMessageRecipient.
        Select Case MessageTypeID
            Case 1
                For Each dgvrow As DataGridViewRow In dgvRecipient.Rows
                    ' A tick cell can hold DBNull, so it is checked before CBool to avoid a cast
                    ' error.
                    If Not IsDBNull(dgvrow.Cells("bSelected").Value) AndAlso CBool(dgvrow.Cells("bSelected").Value) Then
                        RecipientString &= dgvrow.Cells("FullName").Value & "; "
                        msgRecipientRow = tblMessageRecipient.NewRow
                        ' DataBoundItem is the row's DataRowView, so this reads the source table's
                        ' EmployeeID, which has no grid column.
                        msgRecipientRow("UserID") = dgvrow.DataBoundItem("EmployeeID")
                        msgRecipientRow("bHasRead") = False
                        msgRecipientRow("CreatedEmployeeID") = LoggedInEmployeeID
                        tblMessageRecipient.Rows.Add(msgRecipientRow)
                    End If
                Next
            Case 2
                For Each dgvrow As DataGridViewRow In dgvRecipient.Rows
                    If Not IsDBNull(dgvrow.Cells("bSelected").Value) AndAlso CBool(dgvrow.Cells("bSelected").Value) Then
                        RecipientString &= dgvrow.Cells("Name").Value & "; "
                        msgRecipientRow = tblMessageSite.NewRow
                        msgRecipientRow("SiteID") = dgvrow.DataBoundItem("SiteID")
                        msgRecipientRow("CreatedEmployeeID") = LoggedInEmployeeID
                        tblMessageSite.Rows.Add(msgRecipientRow)
                    End If
                Next
            Case 3
                Dim tblEmployeeGroup As DataTable
                Dim GroupMemberRows() As DataRow
                tblEmployeeGroup = dsMain.Tables("tblEmployeeGroup")
                For Each dgvrow As DataGridViewRow In dgvRecipient.Rows
                    If Not IsDBNull(dgvrow.Cells("bSelected").Value) AndAlso CBool(dgvrow.Cells("bSelected").Value) Then
                        RecipientString &= dgvrow.Cells("Name").Value & "; "
                        ' Expands the group into one recipient row per member. An employee in two
                        ' ticked groups is added only once.
                        GroupMemberRows = tblEmployeeGroup.Select("GroupID=" & dgvrow.DataBoundItem("GroupID") & "")
                        For Each erow As DataRow In GroupMemberRows
                            If tblMessageRecipient.Select("UserID=" & erow("EmployeeID") & "").Length = 0 Then
                                msgRecipientRow = tblMessageRecipient.NewRow
                                msgRecipientRow("UserID") = erow("EmployeeID")
                                msgRecipientRow("bHasRead") = False
                                msgRecipientRow("CreatedEmployeeID") = LoggedInEmployeeID
                                tblMessageRecipient.Rows.Add(msgRecipientRow)
                            End If
                        Next
                    End If
                Next
        End Select
        ' Drops the trailing separator: ticking Ann and Bob builds "Ann; Bob; ", and Remove cuts
        ' from the last "; " to the end, giving "Ann; Bob". With nothing ticked, LastIndexOf gives
        ' -1 and the string stays empty.
        If RecipientString.LastIndexOf("; ") > -1 Then
            RecipientString = RecipientString.Remove(RecipientString.LastIndexOf("; "))
        End If
        ' The owner receives both the display text and the type, so it can tell which of the two
        ' tables holds the recipients.
        ofrmOwner.txtRecipient.Text = RecipientString
        ofrmOwner.MessageTypeID = Me.MessageTypeID
    End Sub
#End Region

#Region "Form Event"
    Private Sub frmMessageRecipient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must run before anything touches dsMain or LoggedInEmployeeID, since both read through
        ' this reference.
        ofrmOwner = CType(Me.SalestarOwner, callarel.frmMessageComposer)
        Me.Text = "salestar connect - " & TranslateText(mCommon.GetResourceString("frmMessageRecipient_Text"), "")

        CreateGridColumnStyle()

        BindLookUpData(dsMain)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Runs before DialogResult is set, so the owner's fields are filled when the dialog
        ' closes. If it throws, DialogResult stays unset and the dialog remains open.
        AssignRecipientData()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region "Control Event"
    Private Sub cmbRecipientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRecipientType.SelectedIndexChanged
        Dim drwView As DataRowView = CType(cmbRecipientType.SelectedItem, DataRowView)
        ' Skips a null selection and IDs of 0 or below, so the grid is only rebound for a real
        ' type.
        If (Not drwView Is Nothing) AndAlso CInt(drwView.Row.Item("MessageTypeID")) > 0 Then
            fMessageTypeID = CInt(drwView.Row.Item("MessageTypeID"))
            CreateGridColumns(CShort(Me.MessageTypeID))
        End If
    End Sub

    ''' <summary>
    ''' Sets every row's tick to match the box, including ticking all rows, and clearing all ticks
    ''' when unchecked.
    ''' </summary>
    Private Sub cbxSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSelectAll.CheckedChanged
        For Each dgvRow As DataGridViewRow In dgvRecipient.Rows
            dgvRow.Cells("bSelected").Value = cbxSelectAll.Checked
        Next
    End Sub
#End Region


End Class
