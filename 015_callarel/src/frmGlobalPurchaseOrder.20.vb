' Generates purchase orders from the product rows on this form, prints them, reports the totals,
' and writes purchase-order detail rows to a CSV file. SendGeneratedPOForSO checks the grid and
' asks about zero quantities, then calls GeneratePOForSO. For each supplier it prints the orders
' with status 3 through PrintPOForSO, using the export columns fetched from oWS. It then shows a
' summary dialog, locks the form and sets bGeneratedGPO. ExportTo_CSV_SO writes a dataset's detail
' rows to PO.csv, and GetExportFileColumnFromAPI reads export column definitions from the utility
' API. Option Compare Text makes string comparisons here case-insensitive, including the
' control-name checks.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase


#Region "Generate PO for SO"


    ''' <summary>
    ''' Sets the shared iPoStatusID to 3 before generating. The printing step below also picks
    ''' orders by the literal status 3.
    ''' </summary>
    Private Sub SendGeneratedPOForSO()
        Try
            iPoStatusID = 3
            Cursor = Cursors.WaitCursor

            ' If the grid is empty, nothing happens and the Finally block resets the cursor.
            If (dtDispalyProductDetails IsNot Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0) Then
                Dim dsPurchaseOrder As New DataSet
                If (ValidateInputs() = False) Then
                    Cursor = Cursors.Default
                    Exit Sub
                End If


                Dim zeroquantity As Boolean = False
                For Each row As DataRow In dtDispalyProductDetails.Rows
                    ' Only the first row whose PurchaseQty is not above zero is needed, so zero
                    ' and negative quantities both set the flag and stop the scan.
                    If Not (row("PurchaseQty") > 0) Then
                        zeroquantity = True
                        Exit For
                    End If
                Next

                Dim choosZeroQuantity As Boolean = False
                If (zeroquantity = True) Then
                    ' DefaultButton2 makes No the default answer, so pressing Enter abandons
                    ' generation.
                    If (mCommon.MsgBox("Some product(s) are having zero quantities. Do you want to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "salestar connect") = System.Windows.Forms.DialogResult.Yes) Then
                        choosZeroQuantity = True
                    End If
                End If

                ' Generation goes ahead only when every quantity is positive or the user agreed to
                ' continue. Answering No leaves the form unchanged.
                If (zeroquantity = False Or (zeroquantity = True And choosZeroQuantity = True)) Then
                    dsPurchaseOrder = GeneratePOForSO()
                    ' A missing or empty result prints nothing. The form stays editable and
                    ' bGeneratedGPO keeps its value.
                    If dsPurchaseOrder Is Nothing OrElse dsPurchaseOrder.Tables.Count = 0 Then
                        'no print
                    Else
                        Dim suppliernames As String = "Purchase order generation completed." & vbNewLine

                        If (dsPurchaseOrder IsNot Nothing AndAlso dsPurchaseOrder.Tables("PurchaseOrder") IsNot Nothing AndAlso dsPurchaseOrder.Tables("tblSupplier") IsNot Nothing) Then

                            ' The export column list is fetched and printing runs only when at
                            ' least one generated order has status 3.
                            If dsPurchaseOrder.Tables("PurchaseOrder").Select("PurchaseOrderStatusID = 3").Length > 0 Then
                                Dim dsExportFile As DataSet
                                dsExportFile = oWS.ExportFileColumnList(1, Calritro.View.Common.cSession.DealerCode) ' Currently Hard Coded for Sage Exportfiletype

                                If dsExportFile IsNot Nothing Then
                                    ' For each supplier, only that supplier's status-3 orders are
                                    ' printed, one PrintPOForSO call per order.
                                    For Each supplierRow As DataRow In dsPurchaseOrder.Tables("tblSupplier").Rows
                                        Dim poBySupplier() As DataRow = dsPurchaseOrder.Tables("PurchaseOrder").Select("SupplierID =" & supplierRow.Item("SupplierID") & "And PurchaseOrderStatusID = 3")
                                        For x As Integer = 0 To poBySupplier.Length - 1
                                            Dim dr As DataRow = poBySupplier(x)
                                            PrintPOForSO(True, CInt(dr.Item("PurchaseOrderID")), CInt(supplierRow.Item("SupplierID")), dsExportFile, True)
                                        Next
                                    Next
                                End If

                            End If

                            dsPurchaseOrder.Tables("PurchaseOrder").DefaultView.Sort = "SupplierID ASC"
                            If dsPurchaseOrder IsNot Nothing AndAlso dsPurchaseOrder.Tables("PurchaseOrder") IsNot Nothing AndAlso _
                                dsPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0 Then
                                For Each dr As DataRow In dsPurchaseOrder.Tables("PurchaseOrder").Rows
                                    Dim drSupplier() As DataRow = dsPurchaseOrder.Tables("tblSupplier").Select("SupplierID =" & dr("SupplierID"))
                                    If (drSupplier.Length > 0) Then
                                        ' The amount is TotalAmount plus TotalTaxAmount, rounded
                                        ' to two places with Decimal banker's rounding. For
                                        ' example, 100.125 + 20.02 = 120.145 rounds to 120.14. A
                                        ' null tax counts as 0, but a null TotalAmount gives 0
                                        ' even when tax is present.
                                        Dim amount As Decimal = Math.Round(CDec(If(IsDBNull(dr("TotalAmount")), 0D, CDec(dr("TotalAmount")) + CDec(IIf(IsDBNull(dr("TotalTaxAmount")), 0D, dr("TotalTaxAmount"))))), 2)
                                        ' Orders whose supplier is not in tblSupplier are left out
                                        ' of the summary. A null SiteID passes 0 to GetSiteName.
                                        suppliernames += ("Generated: " & dr("Reference") & " for Site: " & GetSiteName(CInt(If(IsDBNull(dr("SiteID")), 0, CInt(dr("SiteID"))))) & ", Supplier: " & drSupplier(0)("Name") & ", Amount: " & Calritro.View.Common.cSession.CurrencySymbol & " " & amount.ToString() & " " & vbNewLine)
                                    End If
                                Next
                                Cursor = Cursors.Default
                                ' The summary is shown modally and disposed as soon as it closes.
                                Dim frmOrderPlacedMsbox As New frmWebSaleMessage
                                frmOrderPlacedMsbox.sText = suppliernames
                                frmOrderPlacedMsbox.sLable = ""
                                frmOrderPlacedMsbox.SalestarOwner = Me
                                frmOrderPlacedMsbox.StartPosition = FormStartPosition.CenterScreen
                                frmOrderPlacedMsbox.ShowDialog()
                                frmOrderPlacedMsbox.Dispose()
                            End If

                        End If

                        ' After a non-empty result, the direct child controls of the four panels
                        ' are disabled, leaving only btnClose and btnCancel usable. bGeneratedGPO
                        ' records that generation took place.
                        For Each ctrl As Control In pnlHeading.Controls
                            ctrl.Enabled = False
                        Next
                        For Each Ctrl As Control In pnlControls.Controls
                            Ctrl.Enabled = False
                        Next
                        For Each ctrl As Control In pnlDetails.Controls
                            ctrl.Enabled = False
                        Next
                        For Each ctrl As Control In pnlBottom.Controls
                            If (ctrl.Name <> "btnClose" AndAlso ctrl.Name <> "btnCancel") Then
                                ctrl.Enabled = False
                            End If
                        Next
                        bGeneratedGPO = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure shows the full exception text, including the stack trace. The Finally
            ' block then restores the cursor.
            mCommon.MsgBox(ex.ToString, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The header names eight columns, but every data line ends with a comma, so each line has a
    ''' ninth empty field.
    ''' </summary>
    Public Sub ExportTo_CSV_SO(ByVal dsPO As DataSet)
        Cursor = Cursors.WaitCursor

        Dim oFile As StreamWriter = Nothing
        Try
            ' The file name is appended straight to App_Path, so App_Path must already end with a
            ' separator. An existing PO.csv is overwritten.
            oFile = New StreamWriter(frmSelfBill.App_Path & "PO.csv")
            Dim i As Integer = 0
            oFile.Write("CustomerRef,")
            oFile.Write("PNO,")
            oFile.Write("Name,")
            oFile.Write("Price,")
            oFile.Write("Supplier,")

            oFile.Write("Sale Ref,")
            oFile.Write("Qty / Sale,")
            oFile.Write("CourierID")

            oFile.Write(vbNewLine)

            For i = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1
                Dim s As New Text.StringBuilder
                ' Every line takes its CustomerRef from the first PurchaseOrder row, whichever
                ' order the detail belongs to. Commas in text fields become spaces instead of
                ' being quoted.
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")), "", dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")).ToString.Replace(",", " "))
                s.Append(",")
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("ProductCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("ProductCode")).ToString.Replace(",", " ")) ' part no
                s.Append(",")
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Description")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Description")).ToString.Replace(",", " ")) ' desc
                s.Append(",")
                ' A null cost goes through Val as an empty string and becomes 0. The format gives
                ' "0.00"; 1234.5 becomes "1234.50".
                s.Append(Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierCost")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierCost"))), "###0.00").ToString) ' price
                s.Append(",")
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierName")).ToString.Replace(",", " "))
                'Supplier name
                s.Append(",")
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")).ToString.Replace(",", " ")) ' SaleOrderRef
                s.Append(",")
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("POQty")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("POQty")).ToString.Replace(",", " ")) ' POQty
                s.Append(",")
                s.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")).ToString.Replace(",", " "))
                'DeliveryMethod
                s.Append(",")

                oFile.Write(s.ToString)
                oFile.Write(vbNewLine)
            Next
            oFile.Close()
        Catch ex As System.Exception
            ' Only the message text is shown. Lines written before the error stay in the file.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Information, "salestar connect")
        Finally
            ' Closes the writer when an exception stopped the loop. After a normal run the writer
            ' is already closed, and this second Close has no effect.
            If oFile IsNot Nothing Then oFile.Close()
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    Public Sub GetExportFileColumnFromAPI()
        Try
            ' Points the shared service client at the utility API, which must happen before
            ' oWsUtilityAPI is called.
            SetAPIServiceURL(APIServices.wsUtilityAPI)
            ' Passes a new, unfilled select parameter to request the column list.
            Dim dtExportFileColumn As wsUtilityAPI.BusinessObjectOutOfExportFileColumn = oWsUtilityAPI.ExportFileColumnList(New wsUtilityAPI.ExportFileTypeSelectParam, Auth_wsUtilityAPI)
            Dim dtExportFileColumn1 As New List(Of wsUtilityAPI.ExportFileColumn)
            If Not dtExportFileColumn Is Nothing Then
                ' Rows are copied only when the response reports no error and carries a list.
                ' Otherwise the list stays empty.
                If (dtExportFileColumn.IsError = False) And (dtExportFileColumn.BusinessObjectList IsNot Nothing) Then
                    For Each obj As wsUtilityAPI.ExportFileColumn In dtExportFileColumn.BusinessObjectList
                        dtExportFileColumn1.Add(obj)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Exceptions go to the caller instead of being shown here.
            Throw ex
        End Try
    End Sub

End Class
