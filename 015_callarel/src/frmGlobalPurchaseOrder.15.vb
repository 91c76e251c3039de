' Builds the purchase order detail grid from the sale orders the user ticked and the products they
' marked active, and emails a purchase order as a CSV attachment. AddDetailsWithProductForSO turns
' dtSelectedSaleOrders and dtSelectedProducts into comma-separated ID lists. It removes grid rows
' for inactive products and asks the web service for the rest. It then replaces the rows in
' dsProductDetails, calls PrepareDetailsForDisplay and runs the grid setup calls in order.
' PrintPOForSO fetches the order, merges supplier lookups and export-column settings into it,
' writes the CSV, sends it and deletes the file. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports WIA
Imports WMPLib
Imports System
Imports System.Xml.XPath
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports salestarWeb.Utility
Imports Calritro.View.Utility
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.Common
Imports Calritro.View.Stock
Imports Salestar.Reports
Imports Salestar.Reports.reports


Imports Calritro.View.Presenter
Imports Calritro.View
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Services
Imports CrystalDecisions.Windows.Forms

Imports System.Net.Mail

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase


#Region "Sale Order Products"
    ''' <summary>
    ''' Does nothing when no product rows exist. Stops with a message when there are no sale order
    ''' rows.
    ''' </summary>
    Private Sub AddDetailsWithProductForSO()
        'Load the detail records for the selected sale orders and products.


        Dim iRowCount As Integer

        ' iRowCount only acts as a flag: 1 when at least one product row is present, otherwise 0.
        If Not dtSelectedProducts Is Nothing AndAlso dtSelectedProducts.Rows.Count > 0 Then
            iRowCount = 1
        Else
            iRowCount = 0
        End If

        If iRowCount > 0 Then

            Dim strSaleOrderID As String
            Dim strProductID As String

            Dim sFilter As String
            Dim FDetails() As DataRow
            Dim DetailsRow As DataRow

            Dim sFilter1 As String
            Dim FDetails1() As DataRow
            Dim DetailsRow1 As DataRow

            Dim dsData As DataSet

            strSaleOrderID = ""
            strProductID = ""

            If Not dtSelectedSaleOrders Is Nothing AndAlso dtSelectedSaleOrders.Rows.Count > 0 Then
                FDetails = dtSelectedSaleOrders.Select("bSelect=1")
                For Each DetailsRow In FDetails
                    ' Every ID gets a trailing comma, so ticked orders 12 and 15 give "12,15,".
                    ' The last comma is trimmed before the service call.
                    strSaleOrderID = strSaleOrderID + DetailsRow("SaleOrderID").ToString + ","
                Next

            Else
                mCommon.MsgBox("Please select one or more sale order(s) to continue.", vbInformation, "salestar connect")
                Exit Sub
            End If

            If Not dtDispalyProductDetails Is Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                strProductID = ""
                sFilter = "bActive=1"
                ' When the grid already has rows, only active products not yet shown are requested
                ' again. For example, with products 3 and 7 active and 3 already displayed, the
                ' list becomes "7,".
                FDetails = dtSelectedProducts.Select(sFilter)
                For Each DetailsRow In FDetails
                    sFilter1 = "ProductID =" & DetailsRow.Item("ProductID")
                    FDetails1 = dtDispalyProductDetails.Select(sFilter1)
                    If FDetails1.Length = 0 Then
                        strProductID = strProductID + DetailsRow("ProductID").ToString + ","
                    End If
                Next

                ' For each inactive product that is still shown, its rows are deleted and
                ' committed, then totals and grid formatting are redone straight away.
                sFilter = "bActive=0"
                FDetails = dtSelectedProducts.Select(sFilter)
                For Each DetailsRow In FDetails
                    sFilter1 = "ProductID =" & DetailsRow.Item("ProductID")
                    FDetails1 = dtDispalyProductDetails.Select(sFilter1)
                    If FDetails1.Length > 0 Then
                        For Each DetailsRow1 In FDetails1
                            DetailsRow1.Delete()
                        Next DetailsRow1
                        dtDispalyProductDetails.AcceptChanges()
                        CalculateAndDisplayTotals()
                        SetGridImage()
                        BoldHeaderRowsFont()
                        GridColor()
                        HideAllDetailRows()
                    End If
                Next DetailsRow
            Else
                ' With nothing displayed yet, every active product is requested.
                sFilter = "bActive=1"
                FDetails = dtSelectedProducts.Select(sFilter)
                For Each DetailsRow In FDetails
                    strProductID = strProductID + DetailsRow("ProductID").ToString + ","
                Next
            End If

            Dim strSOList As String
            Dim strPList As String

            strSOList = ""
            strPList = ""

            ' The query runs only when both lists are non-empty. If every active product is
            ' already shown, no fetch happens and the grid keeps its current rows. Substring drops
            ' the trailing comma.
            If strSaleOrderID.Length > 0 AndAlso strProductID.Length > 0 Then
                strSOList = strSaleOrderID.Substring(0, strSaleOrderID.Length - 1)
                strPList = strProductID.Substring(0, strProductID.Length - 1)

                dsData = oWS.GlobalPurchaseOrderDetailListForSO(strPList, "", strSOList, DealerCode)

                If Not dsData Is Nothing AndAlso Not dsData.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                    If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                        'First Clear the existing records in the dataset and merge the available records
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                        ' The old rows are cleared first, so the table holds only this latest
                        ' result rather than an accumulation.
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsData.Tables("tblGlobalPurchaseOrderDetail"))
                    Else
                        'Clone the structure dataset
                        dsProductDetails = dsData.Clone

                        'Populate the data set
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsData.Tables("tblGlobalPurchaseOrderDetail"))
                    End If
                    'display the purchase order details
                    PrepareDetailsForDisplay()

                    ' If the display table is still Nothing after preparation, the grid is left as
                    ' it is.
                    If dtDispalyProductDetails Is Nothing Then
                        Exit Sub
                    End If

                    dgvDetails.DataSource = Nothing

                    ' Attach datatable to dataGridView
                    GridInitialize() ' this will initialize the dataTable and attach it to the GridView

                    ' The grid is sorted by product and then by sale order. CurrentRows hides any
                    ' rows marked deleted.
                    Dim DefaultView As New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SaleOrderID ASC", DataViewRowState.CurrentRows)
                    dgvDetails.DataSource = DefaultView

                    GridDraw()
                    SetVATNotApplicable() ' The default VAT is set as Not Applicable as VAT is not shown for Supplier P.O.
                    SetGridImage()
                    BoldHeaderRowsFont()
                    CalculateAndDisplayTotals()
                    HideAllDetailRows()
                End If
            End If
        Else
            'No products selected.
        End If
    End Sub

    ''' <summary>
    ''' Builds the same comma list of ticked sale order IDs without the trailing comma. With no
    ''' ticked orders the string is empty and Substring(0, -1) throws. The Catch rethrows it, so
    ''' callers get an exception rather than an empty string.
    ''' </summary>
    Private Function GetSelectedSOIDList() As String
        Dim strSOList As String

        Dim strSaleOrderID As String

        Dim FDetails() As DataRow
        Dim DetailsRow As DataRow

        strSaleOrderID = ""
        strSOList = ""

        Try


            If Not dtSelectedSaleOrders Is Nothing AndAlso dtSelectedSaleOrders.Rows.Count > 0 Then
                FDetails = dtSelectedSaleOrders.Select("bSelect=1")
                For Each DetailsRow In FDetails
                    strSaleOrderID = strSaleOrderID + DetailsRow("SaleOrderID").ToString + ","
                Next
            End If

            strSOList = strSaleOrderID.Substring(0, strSaleOrderID.Length - 1)

        Catch ex As Exception
            strSOList = ""
            Throw ex

        End Try

        Return strSOList
    End Function

    ''' <summary>
    ''' Output only happens when bEmail is True. Otherwise the order data is fetched and the method
    ''' returns without sending anything.
    ''' </summary>
    Private Sub PrintPOForSO(ByVal bGetUserConfirmation As Boolean, ByVal iPurchaseOrderID As Integer, ByVal iSupplierID As Integer, ByVal dsExportFileColumn As DataSet, Optional ByVal bEmail As Boolean = False)
        Try


            Cursor.Current = Cursors.WaitCursor

            Dim dsData As DataSet

            dsData = oWS.PurchaseOrderSelectForMail(iPurchaseOrderID, DealerCode)


            If bEmail Then
                Dim objMail As New cMail
                ' The supplier lookup and the export-column settings go into the same dataset as
                ' the order, so the mail and the CSV export read from one source.
                dsData.Merge(dsLookups.Tables("tblSupplier"))
                dsData.Merge(dsExportFileColumn)

                ' The same App_Path-based file name is used as the mail attachment and is deleted
                ' after sending.
                Dim AttName As String = My.Forms.frmSelfBill.App_Path() & "PO.csv"
                'calling the function to export the datagrid as csv 

                ExportTo_CSV_SO_New(dsData, iSupplierID)

                objMail.Send(cMail.enumMailType.GlobalPurchaseOrderMail, dsData, False, AttName)
                Call DeleteFile(My.Forms.frmSelfBill.App_Path() + "PO.csv")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Errors are reported to the user and not rethrown. Finally resets the cursor on every
            ' path.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' Any failure from Kill, such as a missing file, is swallowed silently.
    ''' </summary>
    Private Sub DeleteFile(ByVal filename As String)
        Try

            Kill(filename)
        Catch ex As Exception
        End Try

    End Sub

#End Region
End Class
