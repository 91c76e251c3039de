' The caller passes in the documents, the courier, the channel and the customer name, and sets
' dWeight before showing the form. Load shows these values and lists the documents. Print walks
' the ticked names back to their tables and prints each one.
Option Compare Text
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The documents of a despatch to print once it has left (the manager window's document print
''' list): each document the server loaded for it (DocumentPrintLoadData, a table a document) is
''' listed ticked; Print prints the ticked ones and answers OK, so that the owner reloads its list.
''' </summary>
Public Class frmPrintAfterDespatchReport

    Public bExportSerials As Boolean
    Public dWeight As Decimal
    Public mbPendingDocumentPrinting As Boolean
    Private ReadOnly mdsDocuments As DataSet
    Private ReadOnly msCourier As String
    Private ReadOnly meChannel As SaleOrderChannel
    Private ReadOnly msCustomerName As String

    Public Sub New(ByVal dsDocuments As DataSet, ByVal oCourier As Object, ByVal eChannel As SaleOrderChannel, ByVal oCustomerName As Object)
        InitializeComponent()
        mdsDocuments = dsDocuments
        ' Nothing and DBNull both become "", so the header label never shows a DBNull value.
        msCourier = If(oCourier Is Nothing OrElse IsDBNull(oCourier), "", oCourier.ToString())
        meChannel = eChannel
        msCustomerName = If(oCustomerName Is Nothing OrElse IsDBNull(oCustomerName), "", oCustomerName.ToString())
    End Sub

    Private Sub frmPrintAfterDespatchReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDespatch.Text = msCustomerName & "    Courier: " & msCourier & "    Weight: " & dWeight.ToString("0.##")
        chkDocuments.Items.Clear()
        If mdsDocuments Is Nothing Then Exit Sub
        For Each tbl As DataTable In mdsDocuments.Tables
            ' Each list item is a table name, and only tables with rows are offered. That name is
            ' the key Print uses to find the table again.
            If tbl.Rows.Count > 0 Then chkDocuments.Items.Add(tbl.TableName, True)
        Next
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If chkDocuments.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the documents to print.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Documents print in list order, one report per ticked table. An exception stops at
            ' that document and leaves the form open without OK, even if earlier documents have
            ' already printed.
            For Each sDocument As String In chkDocuments.CheckedItems
                Using oReport As New ReportDocument With {.Name = sDocument}
                    oReport.SetDataSource(mdsDocuments.Tables(sDocument))
                    oReport.PrintToPrinter(1, True, 0, 0)
                End Using
            Next
            ' OK is returned only after every ticked document has printed.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
