' Holds one commission statement ID and displays that statement's reference and date. The user
' picks the statement through the search form or creates one with the statement form. Each of
' those forms is opened with this form as its owner, so it can hand a statement back. Setting
' CommissionStatementID always reloads the two read-only fields from the service. OK accepts only
' a positive ID and copies it to the owner only when the owner is a
' frmCommissionReconciliationResolve.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Picks the commission statement that the selected connections' paid amounts are adjusted
''' against (frmCommissionReconciliationResolve): an existing one (frmCommissionStatementSearch,
''' Screen 3) or a new one (frmCommissionStatement, Screen 3). OK hands it to the owner's
''' CommissionStatementID; Cancel leaves the owner as it was.
''' </summary>
Public Class frmCommissionReconciliationStatement
    Inherits frmBase

    ''' <summary>
    ''' Zero or less means no statement is chosen, and OK refuses to close in that state.
    ''' </summary>
    Private iCommissionStatementID As Integer

    Friend WithEvents txtStatementRef As New TextBox
    Friend WithEvents txtStatementDate As New TextBox
    Friend WithEvents btnSearch As New Button
    Friend WithEvents btnNewStatement As New Button
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    ''' <summary>
    ''' The setter refreshes the display, so a child form that sets this property updates the shown
    ''' reference and date straight away.
    ''' </summary>
    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal value As Integer)
            iCommissionStatementID = value
            ShowStatement()
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Me.Text = "Commission Statement"
        Me.ClientSize = New Size(420, 120)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Dim lblRef As New Label With {.Text = "Statement Ref", .Location = New Point(10, 14), .AutoSize = True}
        Dim lblDate As New Label With {.Text = "Statement Date", .Location = New Point(10, 44), .AutoSize = True}
        txtStatementRef.SetBounds(110, 11, 180, 20)
        ' Display only: the statement changes only through Search, New Statement or the property.
        txtStatementRef.ReadOnly = True
        txtStatementDate.SetBounds(110, 41, 180, 20)
        txtStatementDate.ReadOnly = True
        btnSearch.Text = "Search"
        btnSearch.SetBounds(300, 9, 110, 24)
        btnNewStatement.Text = "New Statement"
        btnNewStatement.SetBounds(300, 39, 110, 24)
        btnOK.Text = "OK"
        btnOK.SetBounds(254, 84, 75, 26)
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(335, 84, 75, 26)
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lblRef, txtStatementRef, lblDate, txtStatementDate, btnSearch, btnNewStatement, btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' Clears both fields first, so a bad ID, an empty result or a failed call leaves them blank
    ''' rather than showing the previous statement.
    ''' </summary>
    Private Sub ShowStatement()
        txtStatementRef.Text = ""
        txtStatementDate.Text = ""
        If iCommissionStatementID <= 0 Then Exit Sub
        Try
            Dim ds As DataSet = Common.oWS.CommissionStatementWithNetworkList(iCommissionStatementID, cSession.DealerCode)
            ' Only the first row of tblCommissionStatement is used.
            If ds IsNot Nothing AndAlso ds.Tables.Contains("tblCommissionStatement") AndAlso ds.Tables("tblCommissionStatement").Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables("tblCommissionStatement").Rows(0)
                txtStatementRef.Text = dr("StatementReference").ToString
                ' A null date leaves the field blank; otherwise it shows a two-digit day, an
                ' abbreviated month name and a four-digit year.
                If Not IsDBNull(dr("StatementDate")) Then txtStatementDate.Text = Format(CDate(dr("StatementDate")), "dd MMM yyyy")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim f As New frmCommissionStatementSearch
        f.CalritroOwner = Me
        ' With Screen 3, the search has no case of its own for this form, so it sets the chosen ID
        ' through this form's CommissionStatementID.
        f.Screen = 3
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        ' A form shown with ShowDialog is only hidden when it closes, so it is disposed here.
        f.Dispose()
    End Sub

    Private Sub btnNewStatement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewStatement.Click
        Dim f As New frmCommissionStatement
        f.CalritroOwner = Me
        ' Tells the statement form which screen opened it; the new statement comes back through
        ' the owner link set above.
        f.Screen = frmCommissionStatement.FromScreen.RecStatement
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If iCommissionStatementID <= 0 Then
            MessageBox.Show("Please select a commission statement.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Any other owner receives nothing here, but the ID can still be read from
        ' CommissionStatementID after the dialog returns OK.
        If TypeOf CalritroOwner Is frmCommissionReconciliationResolve Then
            CType(CalritroOwner, frmCommissionReconciliationResolve).CommissionStatementID = iCommissionStatementID
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
