' Adds private helpers to the retail sale form that print a PDF on the receipt printer, check and
' redeem posted vouchers when a sale order is cancelled, check trackable item counts, and sync the
' layaway item table with the sale item rows. The helpers share the form's sale order DataTables
' and the session's logged-in employee. Each helper catches any exception and throws it again to
' its caller.
Option Compare Text

Imports Calritro.View.Common
Imports System.Windows.Forms.DialogResult
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports System.Drawing.Printing.PrintDocument
Imports System.Drawing
Imports BelraTix
Imports System.Security.Cryptography
Imports System.Web
Imports System.Deployment.Application
Imports Calritro.View.Customer
Imports Calritro.View.Commission

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Member Declarations"

#End Region

#Region "callarel Code Representation"

#Region "Code Representation of Methods"

#Region "Private Methods"

#Region "SpirePDF"
    ''' <summary>
    ''' Loads the PDF file and prints it in colour and portrait on the session's receipt printer. If
    ''' no receipt printer is set, it throws before the file is opened. It has no return type, so it
    ''' returns Nothing.
    ''' </summary>
    Private Function spirePdfPrint(ByVal fileName As String)
        Try
            If Not Calritro.View.Common.cSession.ReceiptPrinter Is Nothing Then
                Using PDFDoc As New Spire.Pdf.PdfDocument()
                    PDFDoc.LoadFromFile(fileName)
                    PDFDoc.PrintSettings.Color = True
                    PDFDoc.PrintSettings.Landscape = False
                    ' The printer name is set on both the document and its print settings.
                    PDFDoc.PrinterName = Calritro.View.Common.cSession.ReceiptPrinter
                    PDFDoc.PrintSettings.PrinterName = Calritro.View.Common.cSession.ReceiptPrinter
                    PDFDoc.Print()
                End Using
            Else
                Throw New Exception("Receipt printer not found in the system...")
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "VoucherMeCancel"
    ''' <summary>
    ''' Works in two passes over the posted voucher rows. First it checks each balance through
    ''' CheckVoucherMeBalance. If every check passes and the user confirms, it then redeems each
    ''' voucher through the remote service. It returns False if the user declines. If a balance
    ''' check fails, the jump to Jump leaves the function with the default value Nothing.
    ''' </summary>
    Private Function VoucherMeCancel()
        Try
            Dim VoucherMePost As Boolean = True
            ' Only rows flagged as posted take part.
            Dim VouchersDt() As DataRow = dtSaleOrderVoucherItem.Select("bposted=true")
            For Each i In VouchersDt

                Dim VcrNo As String = i.Item("VoucherReference")
                Dim AmountLCY As Decimal = i.Item("SellingPrice")
                VoucherMePost = CheckVoucherMeBalance(VcrNo, AmountLCY)
                If VoucherMePost = False Then
                    ' Stops at the first voucher whose balance check fails, so the vouchers after
                    ' it are not checked.
                    GoTo Jump

                End If

            Next

            If VoucherMePost = False Then
                GoTo Jump
            Else
                If VoucherMePost = True Then
                    Dim Vouchers() As DataRow = dtSaleOrderVoucherItem.Select("bposted=true")
                    Dim msg As String = ""
                    For Each item In Vouchers

                        msg = msg + " " + item.Item("VoucherReference") + " ,"

                    Next
                    ' For the vouchers A1 and B2 the text is " A1 , B2 ,", and trimming gives " A1
                    ' , B2 " with its trailing space kept.
                    msg = msg.TrimEnd(",")
                    If MsgBox("Are you sure to cancel this sale order with vouchers " & msg & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.No Then
                        VoucherMePost = False
                        Return VoucherMePost
                    End If
                    For Each i In Vouchers
                        Dim VcrNo As String = i.Item("VoucherReference") ' write the voucher number of voucher to be cancelled

                        Dim AmountLCY As Decimal = i.Item("SellingPrice")

                        Dim VoucherMeResult As New callarel.VoucherMeService.RedeemVoucherResult
                        Dim objVoucherMe As New callarel.VoucherMeService.VoucherMe
                        objVoucherMe.Url = Me.VoucherMeTpointURL
                        ' The Finally block puts the arrow cursor back even when the service call
                        ' throws.
                        Me.Cursor = Cursors.WaitCursor
                        Try
                            VoucherMeResult = objVoucherMe.VoucherRedeem(VcrNo, AmountLCY, Me.iCustomerID, Calritro.View.Common.cSession.LogedInEmployeeID, 0)

                        Finally
                            Me.Cursor = Cursors.Arrow
                        End Try

                        If VoucherMeResult.Success = True Then

                        Else
                            ' A failed redeem only shows a message, and the loop goes on to the
                            ' next voucher. The function still returns True.
                            MsgBox(VoucherMeResult.Error + " " + VcrNo, vbInformation, "calritro connect")
                        End If
                    Next

                    VoucherMePost = True
                End If
            End If

            ' The failure flags are cleared only on this path, not when the code jumps to Jump.
            Me.IsVoucherPostFail = False
            Me.VoucherPostFailMessage = ""
            Return VoucherMePost

        Catch ex As Exception
            Throw ex
        End Try
Jump:
    End Function

#End Region

#Region "ValidateTrakableCount"

    ''' <summary>
    ''' For each trackable detail line with units still open, the number of selected item rows must
    ''' equal Quantity minus CanceledQty. For example, Quantity 3 with CanceledQty 1 needs exactly 2
    ''' rows. At the first mismatch it shows a message and returns False.
    ''' </summary>
    Private Function ValidateTrakableCount() As Boolean
        Try
            Dim quat As Integer


            Dim rowDetail As DataRow
            Dim dt As DataRow()
            ' The filter treats null quantities as 0, and CurrentRows leaves out deleted rows.
            For Each rowDetail In Me.dtSaleOrderDetail.Select("isTrackable=True and (isnull(Quantity,0) -  isnull(CanceledQty,0)) > 0", Nothing, DataViewRowState.CurrentRows)

                quat = IIf(IsDBNull(rowDetail("Quantity")), 0, rowDetail("Quantity")) - IIf(IsDBNull(rowDetail("CanceledQty")), 0, rowDetail("CanceledQty"))

                ' Item rows are matched to the detail line by SaleOrderDetailID only.
                dt = Me.dtSaleOrderItem.Select("SaleOrderDetailID = " & rowDetail("SaleOrderDetailID"), Nothing, DataViewRowState.CurrentRows)

                If Not (quat = dt.Length) Then
                    MsgBox("There is a problem in sale item selection, Please do a New Sale or Contact Calritro Support.", vbInformation, "calritro connect")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "CreateEmptyRow"

    ''' <summary>
    ''' Makes the layaway item table mirror the current sale item rows. Rows are matched on the
    ''' SaleOrderDetailID and TrackableItemID pair, with nulls read as 0. It first deletes layaway
    ''' rows that have no matching sale item, then adds a row for each sale item that has no layaway
    ''' row.
    ''' </summary>
    Private Sub FillLayawayItemsTable()
        Try
            ' Remove noLonger trackables in Item grid
            For Each rowItems As DataRow In Me.dtSaleOrderLayawayItems.Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                If Me.dtSaleOrderItem.Select("SaleOrderDetailID = " & IIf(IsDBNull(rowItems("SaleOrderDetailID")), 0, rowItems("SaleOrderDetailID")) & " And TrackableItemID = " & IIf(IsDBNull(rowItems("TrackableItemID")), 0, rowItems("TrackableItemID"))).Length = 0 Then
                    ' A row that was only added is removed outright, while a row loaded earlier is
                    ' marked Deleted.
                    rowItems.Delete()
                End If
            Next

            ' Add news trackables in Item grid
            Dim dr As DataRow
            Dim drSaleOrderItemGrid As DataRow

            For Each drSaleOrderItemGrid In Me.dtSaleOrderItem.Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                If Me.dtSaleOrderLayawayItems.Select("SaleOrderDetailID = " & IIf(IsDBNull(drSaleOrderItemGrid("SaleOrderDetailID")), 0, drSaleOrderItemGrid("SaleOrderDetailID")) & " And TrackableItemID = " & IIf(IsDBNull(drSaleOrderItemGrid("TrackableItemID")), 0, drSaleOrderItemGrid("TrackableItemID"))).Length = 0 Then
                    dr = Me.dtSaleOrderLayawayItems.NewRow()
                    With dr
                        .Item("SaleOrderDetailID") = IIf(IsDBNull(drSaleOrderItemGrid("SaleOrderDetailID")), 0, drSaleOrderItemGrid("SaleOrderDetailID"))
                        .Item("TrackableItemID") = IIf(IsDBNull(drSaleOrderItemGrid("TrackableItemID")), 0, drSaleOrderItemGrid("TrackableItemID"))
                        .Item("ItemStatusID") = IIf(IsDBNull(drSaleOrderItemGrid("ItemStatusID")), 0, drSaleOrderItemGrid("ItemStatusID"))
                        ' New rows record the logged-in employee as their creator, and null IDs
                        ' are stored as 0.
                        .Item("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                    End With
                    Me.dtSaleOrderLayawayItems.Rows.Add(dr)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#End Region

#End Region

#End Region

#Region "callarel Code Reference"

#Region "Code References to methods Invalid in the Current CodeDom"

#End Region

#End Region

End Class
