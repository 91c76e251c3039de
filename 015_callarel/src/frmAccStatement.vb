' A customer's statement screen built entirely in code. The Dealer button opens frmDealerSearch as
' a modal child owned by this form. Each time the write-only Customer property is set, the label
' and grid are refilled from the web service, so a later pick replaces the earlier statement.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' A customer's account statement on screen: every invoice, credit note and payment up to today
''' with its outstanding amount. The dealer search hands it the customer.
''' </summary>
Public Class frmAccStatement
    Inherits frmBase

    Friend WithEvents lblCustomer As Label
    Friend WithEvents dgvStatement As DataGridView
    Friend WithEvents btnDealer As Button

    ''' <summary>
    ''' The grid is anchored on all four sides, so it grows with the window, while the Dealer button
    ''' stays pinned to the top right.
    ''' </summary>
    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("account statement")
        ClientSize = New Size(700, 420)
        btnDealer = New Button With {.Name = "btnDealer", .Text = mCommon.TranslateText("Dealer"), .Location = New Point(598, 6), .Size = New Size(90, 28), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        lblCustomer = New Label With {.Name = "lblCustomer", .Location = New Point(12, 12), .AutoSize = True}
        dgvStatement = New DataGridView With {.Name = "dgvStatement", .Location = New Point(12, 40), .Size = New Size(676, 368), .ReadOnly = True, .AllowUserToAddRows = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Controls.AddRange(New Control() {btnDealer, lblCustomer, dgvStatement})
    End Sub

    ''' <summary>The dealer search, which hands this screen the picked customer.</summary>
    Private Sub btnDealer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            Dim frmNewSearch As New frmDealerSearch
            frmNewSearch.CalritroOwner = Me
            frmNewSearch.StartPosition = FormStartPosition.CenterParent
            frmNewSearch.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' once the search returns.
            frmNewSearch.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The customer (a tblCustomerSearch row) whose statement is shown.</summary>
    Public WriteOnly Property Customer() As DataRow
        Set(ByVal value As DataRow)
            Try
                ' A Nothing row leaves the label and grid showing whatever they held before.
                If value Is Nothing Then Exit Property
                ' OrganisationName is optional. A missing column gives an empty name, and & ""
                ' turns a DBNull value into "".
                Dim sName As String = If(value.Table.Columns.Contains("OrganisationName"), value("OrganisationName") & "", "")
                lblCustomer.Text = mCommon.TranslateText("Customer:") & " " & sName
                ' CustomerID must exist and convert to Integer; otherwise the catch shows the
                ' error and the grid keeps its old data. The from-date 1/1/1800 is the lower bound
                ' of the range.
                Dim ds As DataSet = Common.oWS.CustomerAccountDetails(CInt(value("CustomerID")), #1/1/1800#, Date.Today, False, True, True, True, cSession.DealerCode)
                mCommon.GridStyling(dgvStatement)
                ' If the service returns no tables, the grid keeps its previous data source.
                If ds.Tables.Count > 0 Then dgvStatement.DataSource = ds.Tables(0)
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End Set
    End Property
End Class
