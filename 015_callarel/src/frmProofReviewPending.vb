' Shows one connection's proofs for review and saves the manager's verdict on it through the web
' service. Load fills the status and quality lookups, then calls ShowConnection, which reads the
' ConnectionID, CustomerID, PhoneNumber and SiteName properties. MoveTo overwrites those
' properties from the owner form and calls ShowConnection again, so the form steps through
' connections without reopening. Save always works on the connection the properties hold at that
' moment.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The review of a connection's proofs, opened from the manager window's proof review list: the
''' connection's proofs (ProofList), and the review status, proof quality and comment that Save
''' records as the manager's review (ProofReviewStatusUpdate). Previous and Next move to the
''' owner list's previous or next ticked connection (its SelectPreviousRowOfProductGrid /
''' SelectNextRowOfProductGrid).
''' </summary>
Public Class frmProofReviewPending

    Public Property ConnectionID As Integer
    Public Property CustomerID As Integer
    Public Property PhoneNumber As String = ""
    Public Property SaleOrderID As Integer
    Public Property EmployeeID As Integer
    Public Property SiteName As String = ""

    Private Sub frmProofReviewPending_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillLookup(cmbStatus, Common.oWS.ProofReviewStatusList(cSession.DealerCode))
            FillLookup(cmbQuality, Common.oWS.ProofQualityList(cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This call sits outside the Try, so the proofs still load when a lookup call fails; the
        ' combos are then left unbound.
        ShowConnection()
    End Sub

    ''' <summary>A list's first column is its value and its first text column the text shown.</summary>
    Private Shared Sub FillLookup(ByVal cmb As ComboBox, ByVal ds As DataSet)
        ' Missing or empty data leaves the combo unbound instead of throwing, so SelectedValue
        ' stays Nothing and Save asks for a status.
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Columns.Count = 0 Then Exit Sub
        Dim tbl As DataTable = ds.Tables(0)
        ' For example, columns (StatusID Integer, StatusName String) give StatusID as the value
        ' and StatusName as the text; a table with no String column shows its first column as the
        ' text too.
        Dim oText As DataColumn = tbl.Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) c.DataType Is GetType(String))
        cmb.DisplayMember = If(oText Is Nothing, tbl.Columns(0).ColumnName, oText.ColumnName)
        cmb.ValueMember = tbl.Columns(0).ColumnName
        cmb.DataSource = tbl
    End Sub

    Private Sub ShowConnection()
        lblConnection.Text = "Phone number: " & PhoneNumber & "    Site: " & SiteName
        ' Only the comment is cleared; the status and quality picks carry over to the next
        ' connection.
        txtComment.Text = ""
        Try
            Dim ds As DataSet = Common.oWS.ProofList(ConnectionID, CustomerID, 0, 0, cSession.DealerCode)
            ' A result with no tables clears the grid; if the call throws, the previous
            ' connection's proofs stay on show.
            dgvProofs.DataSource = If(ds Is Nothing OrElse ds.Tables.Count = 0, Nothing, ds.Tables(0))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If cmbStatus.SelectedValue Is Nothing Then
            MessageBox.Show("Please select the review status.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' Quality is optional and is sent as 0 when nothing is picked; the status check above
            ' keeps Nothing away from the CInt on the status value.
            Dim iQualityID As Integer = If(cmbQuality.SelectedValue Is Nothing, 0, CInt(cmbQuality.SelectedValue))
            ' Now is the review time and the signed-in employee is the reviewer; whatever the
            ' result, the form stays on this connection.
            If Common.oWS.ProofReviewStatusUpdate(ConnectionID, CInt(cmbStatus.SelectedValue), iQualityID, txtComment.Text.Trim, Now, cSession.LogedInEmployeeID, True, cSession.DealerCode) Then
                MessageBox.Show("Proof review successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Proof review was not saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Moves to the owner list's next (or previous) ticked connection, if there is one.</summary>
    Private Sub MoveTo(ByVal bNext As Boolean)
        ' The owner is reached through Object, so its two row methods are looked up at run time on
        ' whichever form owns this one.
        Dim oOwner As Object = CalritroOwner
        Dim iCustomerID As Integer, iEmployeeID As Integer, sPhoneNumber As String = ""
        ' The three variables are passed for the owner to fill, and the returned connection ID
        ' decides what follows.
        Dim iConnectionID As Integer = If(bNext, oOwner.SelectNextRowOfProductGrid(iCustomerID, iEmployeeID, sPhoneNumber), oOwner.SelectPreviousRowOfProductGrid(iCustomerID, iEmployeeID, sPhoneNumber))
        ' A value of zero or less means there is no further row in that direction, and the current
        ' connection stays loaded.
        If iConnectionID <= 0 Then
            MessageBox.Show(If(bNext, "This is the last connection.", "This is the first connection."), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ConnectionID = iConnectionID
        CustomerID = iCustomerID
        EmployeeID = iEmployeeID
        ' SiteName and SaleOrderID are not changed here, so the label keeps the site the form was
        ' opened with.
        PhoneNumber = sPhoneNumber
        ShowConnection()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        MoveTo(True)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        MoveTo(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
