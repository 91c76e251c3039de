' Shows one connection's header details and a grid of the customer's proof documents, with a check
' column marking which proofs are linked to the connection, and saves link changes through the
' shared web service. The constructor only stores the IDs and trimmed names. Load fills the header
' first, because that step sets the authentication value on Common.oWS that the later proof calls
' reuse. The proof grid is built from ProofList, and the ProofConnectionList result is kept in
' dsConnectionProof. Save compares the grid's checks with that kept dataset, edits it, and sends
' only its pending changes.
Option Compare Text
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Partial Public Class frmConnectionDocumentation
    Private mintConnectionID As Integer
    Private mintCustomerID As Integer
    Private mstrTariffName As String
    Private mstrHandsetName As String
    ''' <summary>
    ''' Links from ProofConnectionList that Save edits in place so that GetChanges yields the rows
    ''' to send; stays Nothing if the proof load exits early or fails.
    ''' </summary>
    Private dsConnectionProof As DataSet
    ''' <summary>
    ''' Cleared at the start of every save and set on service failure or exception; btnSave_Click
    ''' reads it to decide whether to close.
    ''' </summary>
    Private mblnSaveFailed As Boolean
    Public Sub New(ByVal ConnectionID As Integer, ByVal CustomerID As Integer, ByVal TariffName As String, ByVal HandsetName As String)
        MyBase.New()
        Me.InitializeComponent()
        mintConnectionID = ConnectionID
        mintCustomerID = CustomerID
        ' A Nothing name raises NullReferenceException here, before the form loads.
        mstrTariffName = TariffName.Trim
        mstrHandsetName = HandsetName.Trim
    End Sub
    Private Sub frmConnectionDocumentation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmConnectionDocumentation_Text"), "")
            ' Must precede LoadConnectionProof, since this sets the credentials on Common.oWS that
            ' the proof service calls depend on.
            LoadConnectionHeader()
            LoadConnectionProof()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Call SaveConnectionProof()
            ' SaveConnectionProof reports its own errors, so the flag is the only signal that the
            ' form should stay open.
            If Not mblnSaveFailed Then Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub LoadConnectionHeader()
        Try
            ' Cleared first so that an empty result or an exception leaves the header blank.
            lblTariffName.Text = ""
            lblHandsetName.Text = ""
            lblActivatedOn.Text = ""
            lblCreditCheckReference.Text = ""
            lblAgreementReference.Text = ""
            txtNote.Text = ""

            Dim objWSAuth As New ws.cCalritroAuthentication
            objWSAuth.UserName = cSession.UserName
            objWSAuth.Password = cSession.Password

            Common.oWS.cCalritroAuthenticationValue = objWSAuth
            Dim dsConnection As DataSet = Common.oWS.ConnectionListByConnectionID(0, mintConnectionID, cSession.DealerCode)
            ' Only the first row of tblConnection is used; with no rows, even the passed tariff
            ' and handset names stay blank.
            If dsConnection.Tables("tblConnection").Rows.Count > 0 Then
                lblTariffName.Text = mstrTariffName
                lblHandsetName.Text = mstrHandsetName
                lblActivatedOn.Text = ""
                ' A DBNull activation date leaves the label empty; otherwise it shows day,
                ' abbreviated month and four-digit year.
                If Not IsDBNull(dsConnection.Tables("tblConnection").Rows(0)("ActivatedDate")) Then
                    lblActivatedOn.Text = CDate(dsConnection.Tables("tblConnection").Rows(0)("ActivatedDate")).ToString("dd/MMM/yyyy")
                End If
                ' ToString turns DBNull values into empty strings, so these lines need no null
                ' checks.
                lblCreditCheckReference.Text = dsConnection.Tables("tblConnection").Rows(0)("CreditCheckReference").ToString()
                lblAgreementReference.Text = dsConnection.Tables("tblConnection").Rows(0)("Reference").ToString()
                txtNote.Text = dsConnection.Tables("tblConnection").Rows(0)("Note").ToString()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub LoadConnectionProof()
        Try
            ' With either ID zero the grid is never bound, which makes SaveConnectionProof exit at
            ' its DataSource check.
            If mintCustomerID = 0 Or mintConnectionID = 0 Then
                Exit Sub
            End If

            Dim dsProof As DataSet = Common.oWS.ProofList(0, mintCustomerID, 0, 1, cSession.DealerCode)
            dsConnectionProof = Common.oWS.ProofConnectionList(0, 0, mintConnectionID, cSession.DealerCode)
            Dim col As New DataColumn
            col.Caption = ""
            col.ColumnName = "Select"
            col.DataType = System.Type.GetType("System.Boolean")
            col.DefaultValue = 0
            ' Adding the column gives every existing proof row the default, so all start unchecked
            ' before the links are applied.
            dsProof.Tables(0).Columns.Add(col)

            For Each dr As DataRow In dsConnectionProof.Tables(0).Rows
                ' Builds a filter such as "ProofID = 12"; every matching proof row gets checked,
                ' and a link whose proof is absent from the list matches nothing.
                Dim drAll() As DataRow = dsProof.Tables(0).Select("ProofID = " & dr("ProofID"))
                For Each drProof As DataRow In drAll
                    drProof("Select") = 1
                Next
            Next

            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False
            dgvProof.AllowUserToOrderColumns = False
            dgvProof.AllowUserToResizeColumns = False
            dgvProof.AllowUserToResizeRows = False
            dgvProof.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvProof.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvProof.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvProof.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            dgvProof.MultiSelect = False
            dgvProof.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProof.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProof.RowHeadersVisible = False
            dgvProof.RowTemplate.Height = 50
            dgvProof.DataSource = dsProof.Tables(0).DefaultView
            dgvProof.AutoGenerateColumns = False
            dgvProof.EnableHeadersVisualStyles = False
            dgvProof.RowHeadersVisible = False
            dgvProof.AllowUserToAddRows = False
            dgvProof.AllowUserToDeleteRows = False

            mCommon.GridStyling(dgvProof)

            Dim dcProof As DataGridViewColumnCollection

            dcProof = dgvProof.Columns
            ' Clearing drops any generated columns so that only the six defined below appear.
            dcProof.Clear()

            dcProof.Add(mCommon.AddDataGridViewColumn("", "ProofID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            ' Bound to the added Select column, so ticking a box edits the same DataTable row that
            ' the save loop reads.
            dcProof.Add(mCommon.AddDataGridViewColumn("", "Select", 20, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dcProof.Add(mCommon.AddDataGridViewColumn("Picture", "ProofDocumentThumb", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dcProof.Add(mCommon.AddDataGridViewColumn("Name", "Name", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dcProof.Add(mCommon.AddDataGridViewColumn("Proof Category", "ProofCategory", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dcProof.Add(mCommon.AddDataGridViewColumn("Created", "CreatedDate", 70, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dcProof = Nothing

            dgvProof.DataSource = dsProof.Tables(0).DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' This shows its own errors and never throws; a failed save sets mblnSaveFailed so the Save
    ''' button keeps the form open.
    ''' </summary>
    Private Sub SaveConnectionProof()
        Try
            mblnSaveFailed = False
            If dgvProof.DataSource Is Nothing Then Exit Sub

            ' The DataView's underlying table, which holds the Select values for every listed
            ' proof, not just the visible ones.
            Dim dtChecked As DataTable = CType(dgvProof.DataSource, DataView).Table
            Dim dtProof As DataTable = dsConnectionProof.Tables(0)

            For Each drChecked As DataRow In dtChecked.Rows
                If drChecked("Select") Then
                    ' DataTable.Select returns current rows only, so rows already marked deleted
                    ' are not found here and a recheck adds a fresh row.
                    Dim drAll() As DataRow = dtProof.Select("(ConnectionID = " & mintConnectionID & ") AND ProofID = " & drChecked("ProofID"))
                    ' An existing link is left untouched, so saving twice never duplicates it.
                    If drAll.Length > 0 Then
                        ' already exists
                    Else
                        ' The new row is in the Added state, and only these four columns are
                        ' filled; the service receives it through GetChanges.
                        Dim dr As DataRow = dtProof.NewRow
                        dr("ProofID") = drChecked("ProofID")
                        dr("ConnectionID") = mintConnectionID
                        dr("CreatedDate") = Date.Now
                        dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        dtProof.Rows.Add(dr)
                    End If
                Else
                    ' Unchecked proofs with no link match nothing. A matched row that was loaded
                    ' becomes Deleted and is sent as a removal, while a row added earlier in this
                    ' session is simply dropped.
                    Dim drAll() As DataRow = dtProof.Select("(ConnectionID = " & mintConnectionID & ") AND ProofID = " & drChecked("ProofID"))
                    For Each dr As DataRow In drAll
                        dr.Delete()
                    Next
                End If

            Next

            ' With no changes the save returns silently with the flag clear, so the form closes
            ' without a message.
            If IsNothing(dsConnectionProof.GetChanges()) Then Exit Sub
            ' Only changed rows are sent. After success, reloading replaces dsConnectionProof and
            ' rebuilds the grid from fresh service data.
            If Common.oWS.ProofConnectionSave(dsConnectionProof.GetChanges(), cSession.DealerCode) Then
                ' successful
                Call LoadConnectionProof()
                mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
            Else
                ' The form stays open, and dsConnectionProof keeps its pending rows. A retry
                ' recompares against them, so existing Added rows are matched rather than added
                ' again.
                mblnSaveFailed = True
                mCommon.MsgBox("Update failed.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            ' An exception anywhere in the save, including a failed reload after a successful
            ' send, also keeps the form open.
            mblnSaveFailed = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
End Class
