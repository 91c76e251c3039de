' A form built with a product ID and name that keeps both, appends the name in brackets to its
' caption on load, and closes when Button8 is clicked.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Public Class frmPurchaseOrderDetailsSales
    Inherits frmBase
    Private dsSalesData As System.Data.DataSet
    Private objReport As New Salestar.Reports.rptSaleAnalysis
    Private iProductID As Integer
    Dim strProductName As String

    Public Sub New(ByVal ProductID As Integer, ByVal ProductName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iProductID = ProductID
        ' The name must be stored here, before Load fires, because the caption code reads it.
        strProductName = ProductName
    End Sub

    Private Sub frmPurchaseOrderDetailsSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A caption "Sales" with product name "Bolt" becomes "Sales [Bolt]". Any exception is
            ' shown in a critical message box instead of being thrown.
            Me.Text += " [" & strProductName & "]"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Close()
    End Sub

End Class
