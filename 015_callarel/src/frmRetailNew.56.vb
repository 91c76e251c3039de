' Reacts to a delivery method choice by removing product type 15 lines that are not connectable
' from the sale order detail, then selects the delivery method's linked product. It also prints
' despatch labels when the first despatch row has status 7 or 8. The label path copies lookup
' tables into separate data sets and builds a label string. It then calls
' frmDespatchNDetailsPrint.PrintLableExtanal and stores any consignment id it returns on the
' despatch row. Both handlers report exceptions in a message box instead of rethrowing. Option
' Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports Salestar.Reports.MasterReport
Imports Salestar.Reports
Imports Salestar.Reports.ReportExportToPDF
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmRetailNew
    Inherits callarel.frmBase

#Region "Fields"

#End Region

    Private Sub cmbDeliveryMethod_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbDeliveryMethod.SelectedIndexChanged
        Try
            ' Nothing changes while mbLoading is True or while the selected value is 0.
            If mbLoading = True Then Exit Sub
            If cmbDeliveryMethod.SelectedValue = 0 Then Exit Sub
            If Not (dtSaleOrderDetail Is Nothing) AndAlso dtSaleOrderDetail.Rows.Count > 0 Then
                ' A null bIsConnectable counts as 0, so those rows are candidates too. CurrentRows
                ' skips rows that are already deleted.
                Dim dr() As DataRow = dtSaleOrderDetail.Select(" isnull(bIsConnectable,0) =0", Nothing, DataViewRowState.CurrentRows)
                If Not (dr Is Nothing) AndAlso dr.Length > 0 Then
                    For Each r As DataRow In dr
                        ' A row is deleted only if dtProduct lists its ProductID with
                        ' ProductTypeID 15. Select returns a fixed array, so deleting inside the
                        ' loop does not disturb the iteration.
                        Dim drProducts() As DataRow = dtProduct.Select(" ProductTypeID =15 and  ProductID =" & r("ProductID"))
                        If Not (drProducts Is Nothing) AndAlso drProducts.Length > 0 Then
                            r.Delete()
                        End If
                    Next
                End If
            End If

            If cmbDeliveryMethod.SelectedValue <> 0 Then
                ' Index (0) takes the first matching delivery method row. If there is no match, an
                ' exception is raised and shown by the Catch.
                Dim drSelected As DataRow = CType(cmbDeliveryMethod.DataSource, DataTable).Select(" DeliverymethodID =" & cmbDeliveryMethod.SelectedValue)(0)
                If Not IsDBNull(drSelected("ProductID")) AndAlso drSelected("ProductID") > 0 Then

                    ' The linked product is passed as a one-element array. Nothing is assigned
                    ' when ProductID is null or not above 0.
                    Dim val(0) As Integer
                    val(0) = CInt(drSelected("ProductID"))
                    SelectedProductIDs = val
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub IfNeededPrintLables(ByVal dsData As DataSet)
        Try
            ' A missing tblDespatch table or an empty one throws here and is reported below.
            If dsData.Tables("tblDespatch").Rows(0)("DespatchStatusID") = 8 OrElse dsData.Tables("tblDespatch").Rows(0)("DespatchStatusID") = 7 Then

                Dim strAddresstoshow As String = ""
                Dim lablesDetailstring As String = ""
                Dim CustomerName As String = ""
                Dim rowNumber As Integer = 0
                Dim NoOfConnectableValue As Integer = 0

                Dim dsDeliveryMethod As New DataSet
                ' Merge copies the table into a new set. A missing table yields Nothing rather
                ' than an empty set, and the same holds for the address, customer and channel
                ' tables below.
                If Not dsData.Tables("tblDeliverymethod") Is Nothing Then
                    dsDeliveryMethod.Merge(dsData.Tables("tblDeliverymethod"))
                Else
                    dsDeliveryMethod = Nothing
                End If

                Dim dsAddress As New DataSet
                If Not dsData.Tables("tblAddressbyObjectType") Is Nothing Then
                    dsAddress.Merge(dsData.Tables("tblAddressbyObjectType"))
                Else
                    dsAddress = Nothing
                End If

                Dim dsCustomer As New DataSet
                If Not dsData.Tables("tblCustomer") Is Nothing Then
                    dsCustomer.Merge(dsData.Tables("tblCustomer"))
                Else
                    dsCustomer = Nothing
                End If

                Dim dsChannel As New DataSet
                If Not dsData.Tables("tblChannel") Is Nothing Then
                    dsChannel.Merge(dsData.Tables("tblChannel"))
                Else
                    dsChannel = Nothing
                End If

                Dim dsDespatch As New DataSet

                If Not dsData.Tables("tblDespatch") Is Nothing Then
                    dsDespatch.Merge(dsData.Tables("tblDespatch"))
                End If


                Dim InvoiceID As Integer = 0
                If Not dsData.Tables("tblInvoice") Is Nothing Then
                    ' InvoiceID stays 0 unless there is exactly one invoice row and its id is not
                    ' null.
                    If dsData.Tables("tblInvoice").Rows.Count = 1 Then
                        If Not IsDBNull(dsData.Tables("tblInvoice").Rows(0)("InvoiceID")) Then
                            InvoiceID = dsData.Tables("tblInvoice").Rows(0)("InvoiceID")
                        End If
                    End If


                End If

                ' Blank text means one label. Text such as "abc" makes Integer.Parse throw, and
                ' the Catch shows the error.
                Dim LablesToPrint As Integer = If(Me.txtNoOfLabels.Text.Trim = "", 1, Integer.Parse(Me.txtNoOfLabels.Text))
                lablesDetailstring = CreateStringtoLableGProgramme(dsData, LablesToPrint, CustomerName, dsDeliveryMethod, dsAddress, dsCustomer, dsChannel, rowNumber, NoOfConnectableValue)
                ' Combines despatch, despatch detail, sale order and sale order detail into one
                ' set for the print call.
                Dim ds As DataSet = New DataSet()
                ds.Merge(dsData.Tables("tblDespatch"))
                ds.Merge(dsData.Tables("tblDespatchDetail"))
                ds.Merge(dtSaleOrder)
                ds.Merge(dtSaleOrderDetail)
                Dim ConsignmentId As String = ""
                frmDespatchNDetailsPrint.PrintLableExtanal(
                                         LablesToPrint, Me.txtDespatchRef.Text, CustomerName, lablesDetailstring, InvoiceID, rowNumber, NoOfConnectableValue, ConsignmentId, ds)

                ' Only a non-empty ConsignmentId after printing is written to
                ' CourierTrackingNumber. The write goes to the first row of dsData's despatch
                ' table, not to the merged copies.
                If ConsignmentId <> "" Then
                    If Not (dsData Is Nothing) AndAlso Not (dsData.Tables("tblDespatch") Is Nothing) AndAlso dsData.Tables("tblDespatch").Rows.Count > 0 Then
                        dsData.Tables("tblDespatch").Rows(0)("CourierTrackingNumber") = ConsignmentId
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
