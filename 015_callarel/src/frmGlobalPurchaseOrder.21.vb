' Writes a purchase order's detail lines to PO.csv in the application folder. The set of columns
' and their order come from the rows of tblExportFileColumn in the DataSet passed in. A header
' line lists the configured display names, then each PurchaseOrderDetail row becomes one line,
' with each cell chosen by the column's ExportFileColoumnID and followed by a comma. Column ID 20,
' which carries DeliveryMethod, is written only when it is marked bUsedInFile, or when the
' session's e-business process 9 has a SupplierID equal to the supplier passed in and asks for it
' as a column. Otherwise delivery charges are written as extra lines with quantity 1 and the
' delivery supplier cost: one after all lines when chkGenerateSinglePO is unchecked, or one after
' each run of consecutive rows sharing a SaleOrderID when it is checked.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports callarel.mCommon
Imports callarel.cPOBreakDown
Imports Salestar.Reports
Imports Calritro.View.Common
Imports ClsPDFReprting
Imports System.Text
Imports System.Data.OleDb
Imports Salestar.CardTransaction
Imports System.IO
Imports System.Management

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Export to CSV file"

    ''' <summary>
    ''' The DataSet must hold the tables tblExportFileColumn, PurchaseOrder and PurchaseOrderDetail.
    ''' iSupplierID is used only to compare against the SupplierID of e-business process 9, which
    ''' decides whether the DeliveryMethod cell is written. The StreamWriter is opened without
    ''' append, so each call replaces any earlier PO.csv. Any exception is shown in a message box
    ''' and the method then returns normally. That includes a missing table or column, or reading
    ''' row 0 of an empty table.
    ''' </summary>
    Public Sub ExportTo_CSV_SO_New(ByVal dsPO As DataSet, ByVal iSupplierID As Integer)
        ' The wait cursor stays on until the Finally block puts back the default, whether the
        ' export succeeds or fails.
        Me.Cursor = Cursors.WaitCursor

        ' Declared outside the Try and set to Nothing so the Finally block can close whichever
        ' writer was opened. If the StreamWriter constructor itself throws, the Nothing test makes
        ' the Finally block skip the close.
        Dim strWrite As StreamWriter = Nothing
        Try
            ' Holds the cells of one CSV line. A new builder is made for every line, product or
            ' delivery, so no text carries over from the line before.
            Dim student As StringBuilder
            Dim i, iCurrentExportFileColumnID As Integer
            ' Used in the unchecked branch. It first takes the e-business
            ' bSendDeliveryMethodasColumn setting, then becomes True when any data row writes the
            ' DeliveryMethod cell. If it is still False after all rows, the single trailing
            ' delivery line is written.
            Dim bAddDeliveryMEthodColumn As Boolean
            ' True when column 20 appears in the header. The header pass and the data rows both
            ' test this one flag, so the DeliveryMethod header cell and the DeliveryMethod data
            ' cells are always either both present or both absent.
            Dim bIsDeliveryMethodAdded As Boolean

            'Start writing csv file

            If (chkGenerateSinglePO.Checked = False) Then
                ' Unchecked branch. Every detail row becomes one product line, and at most one
                ' delivery line is added after all of them.
                strWrite = New StreamWriter(frmSelfBill.App_Path() & "PO.csv")
                bAddDeliveryMEthodColumn = False
                bIsDeliveryMethodAdded = False
                ' Header pass. Each configured column gives one display name, in the row order of
                ' tblExportFileColumn, and the data rows below walk the columns in that same
                ' order.
                For i = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                    ' A null ID is read as 0. IIf evaluates both of its arguments, so the value is
                    ' read whichever way the null test goes, and only the chosen one is kept.
                    iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColoumnID"))
                    ' Column 20 is the only header cell that depends on a condition. Every other
                    ' configured column always gets its display name written.
                    If iCurrentExportFileColumnID = 20 Then

                        ' bUsedInFile gives the starting value; a null reads as 0 and so as False.
                        ' The e-business check that follows can only turn the flag on, never off.
                        bIsDeliveryMethodAdded = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("bUsedInFile")), 0, dsPO.Tables("tblExportFileColumn").Rows(i).Item("bUsedInFile"))

                        'check E-Business Feature is On 
                        If cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9").Length > 0 Then
                            ' Uses the first tblEBusinessProcess row with EBusinessProcessID 9,
                            ' and reads a null SupplierID as 0. The result goes into the
                            ' form-level intSupplierID, not a local, so that field keeps this
                            ' value after the export ends.
                            intSupplierID = IIf(IsDBNull(cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0)("SupplierID")), 0, cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0)("SupplierID"))

                            'If current supplier id is the e-business supplier id then 
                            If iSupplierID = intSupplierID Then

                                ' The setting is also kept in bAddDeliveryMEthodColumn. When it is
                                ' True, the trailing delivery line is skipped even before any data
                                ' row is written.
                                bAddDeliveryMEthodColumn = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0)("bSendDeliveryMethodasColumn")

                                ' For example, with bUsedInFile False but
                                ' bSendDeliveryMethodasColumn True for the matching supplier,
                                ' column 20 still appears in the header and in every data row.
                                If bAddDeliveryMEthodColumn = True Then
                                    bIsDeliveryMethodAdded = True
                                End If
                            End If
                        End If

                        'change to add Delivery method colum
                        'generate extra colum here
                        If bIsDeliveryMethodAdded = True Then
                            ' Commas in display names become spaces, because cells are not quoted
                            ' and a comma would split one name into two header cells. Every header
                            ' cell, the last one included, is followed by a comma.
                            strWrite.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")), "", dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                        End If
                    Else
                        ' Uses the same escaping as the column 20 header. For example, a display
                        ' name "Qty, Units" is written as "Qty  Units," with two spaces where the
                        ' comma and the space were.
                        strWrite.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")), "", dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                    End If
                Next
                ' Ends the header line; vbNewLine is a carriage return followed by a line feed.
                strWrite.Write(vbNewLine)

                ' Data pass. Each PurchaseOrderDetail row i gives one CSV line, and the inner loop
                ' walks the configured columns in header order so each cell falls under its own
                ' name.
                For i = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1
                    student = New StringBuilder
                    For j As Integer = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                        iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID"))

                        ' Each Case appends one value and then a comma. Text values get the same
                        ' treatment as the header: a null becomes an empty string and commas
                        ' become spaces.
                        Select Case iCurrentExportFileColumnID

                            Case 1 '"Reference"
                                ' Reference is read from row 0 of PurchaseOrder, so the same value
                                ' repeats on every line; the other cells come from detail row i.
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0)("Reference")), "", dsPO.Tables("PurchaseOrder").Rows(0)("Reference")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 2 '"SaleOrderRef" Sales order Ref   

                                ' An empty SaleOrderRef still produces a cell, just an empty one
                                ' between two commas, so later columns keep their positions.
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 3 '"DealerAccountNo"  

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 4 ' "Title"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 5 ' "CustomerName"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 6 '"CompanyName"  

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 7 '"AddressLine1" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 8   ' "AddressLine2"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 9   ' "AddressLine3"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 10 '"AddressLine4" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 11  '"AddressLine5"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 12 '"City"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 13  '"County/State"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 14 '"PostCode"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 15 ' "CustomerPhoneNumber" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 16 ' "InvoiceNote" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 17 'case "InternalNote"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 18 ' "DeliveryNote"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 19 'case "ProductCode"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("ProductCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("ProductCode")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 20 ' "DeliveryMethod"

                                ' The DeliveryMethod cell is written only when the header included
                                ' column 20. Setting bAddDeliveryMEthodColumn here records that
                                ' delivery already travels as a column, which suppresses the
                                ' trailing delivery line.
                                If bIsDeliveryMethodAdded = True Then
                                    bAddDeliveryMEthodColumn = True
                                    student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")).ToString.Replace(",", " "))
                                    student.Append(",")
                                End If
                            Case 21 'case "POQty"
                                ' POQty is written as stored, after conversion to text, with any
                                ' comma turned into a space.
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("POQty")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("POQty")).ToString.Replace(",", " "))
                                student.Append(",")


                                'Supplier Stock Cost  
                            Case 22 ' "SupplierCost"
                                'Get netprice per item and export it 
                                student.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SupplierCost")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("SupplierCost"))), "###0.00").ToString())
                                ' The stock cost cell before this separator is the session
                                ' currency symbol followed by Val of SupplierCost in the format
                                ' ###0.00. For example, 12.5 becomes 12.50, and a null becomes
                                ' 0.00, since it is read as an empty string and Val turns that
                                ' into 0. This cell gets no comma replacement, and the format adds
                                ' no thousands separator.
                                student.Append(",")
                            Case 23 'case "BANReference"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")).ToString.Replace(",", " "))
                                student.Append(",")
                            Case 24 'case "Email"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")).ToString.Replace(",", " "))
                                student.Append(",")


                        End Select

                    Next

                    ' Every line ends with a comma after its last cell and then a line break, the
                    ' same shape as the header.
                    strWrite.Write(student.ToString)
                    strWrite.Write(vbNewLine)

                Next
                'add Delivery method as a separate line when it is not sent as a column
                If bAddDeliveryMEthodColumn = False Then
                    ' Only row 0's DeliveryMethod is tested. If it is empty or null, no delivery
                    ' line is written, whatever the later rows hold.
                    If IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryMethod")).ToString.Replace(",", " ") <> "" Then
                        ' The Exit For at the end of the body makes this loop run once, with i =
                        ' 0. Every cell below reads detail row 0, not row i.
                        For i = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1

                            student = New StringBuilder
                            For j As Integer = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                                iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID"))

                                Select Case iCurrentExportFileColumnID

                                    Case 1 '"Reference"
                                        ' The delivery line uses the same column layout as a
                                        ' product line. The delivery values are placed in the
                                        ' product's columns, so the file needs no extra columns
                                        ' for it.
                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0)("Reference")), "", dsPO.Tables("PurchaseOrder").Rows(0)("Reference")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 2 '"SaleOrderRef" Sales order Ref   

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("SaleOrderRef")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("SaleOrderRef")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 3 '"DealerAccountNo"  

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("DealerAccountNo")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("DealerAccountNo")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 4 ' "Title"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("Title")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("Title")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 5 ' "CustomerName"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("CustomerName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("CustomerName")).ToString.Replace(",", " "))
                                        student.Append(",")


                                    Case 6 '"CompanyName"  

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("CompanyName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("CompanyName")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 7 '"AddressLine1" 

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine1")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine1")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 8   ' "AddressLine2"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine2")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine2")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 9   ' "AddressLine3"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine3")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine3")).ToString.Replace(",", " "))
                                        student.Append(",")


                                    Case 10 '"AddressLine4" 

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine4")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine4")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 11  '"AddressLine5"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine5")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("AddressLine5")).ToString.Replace(",", " "))
                                        student.Append(",")


                                    Case 12 '"City"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("City")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("City")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 13  '"County/State"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("County/State")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("County/State")).ToString.Replace(",", " "))
                                        student.Append(",")


                                    Case 14 '"PostCode"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("PostCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("PostCode")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 15 ' "CustomerPhoneNumber" 

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("CustomerPhoneNumber")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                        student.Append(",")


                                    Case 16 ' "InvoiceNote" 

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("InvoiceNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("InvoiceNote")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 17 'case "InternalNote"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("InternalNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("InternalNote")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 18 ' "DeliveryNote"

                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryNote")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 19 ' "DeliveryMethod"

                                        ' Under ID 19, which holds ProductCode on product lines,
                                        ' this line writes the DeliveryMethod text. There is no
                                        ' Case 20 here, so column 20 gets no cell. That matches
                                        ' the header: this code runs only when no row wrote column
                                        ' 20, which with at least one detail row means the header
                                        ' left column 20 out.
                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryMethod")).ToString.Replace(",", " "))
                                        student.Append(",")

                                    Case 21 'case "POQty"
                                        'Qty always 1
                                        student.Append("1")
                                        student.Append(",")


                                        'Delivery method supplier cost  
                                    Case 22 ' "SupplierCost"
                                        ' Cost cell of the delivery line:
                                        ' DeliveryMethodSupplierCost from row 0, formatted like
                                        ' the stock cost. A stored 4.95 gives the currency symbol
                                        ' followed by 4.95, and a null gives 0.00.
                                        student.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryMethodSupplierCost")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("DeliveryMethodSupplierCost"))), "###0.00").ToString())
                                        student.Append(",")
                                    Case 23 'case "BANReference"
                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("BANReference")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("BANReference")).ToString.Replace(",", " "))
                                        student.Append(",")
                                    Case 24 'case "Email"
                                        student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0)("Email")), "", dsPO.Tables("PurchaseOrderDetail").Rows(0)("Email")).ToString.Replace(",", " "))
                                        student.Append(",")
                                End Select
                            Next
                            strWrite.Write(student.ToString)
                            strWrite.Write(vbNewLine)
                            Exit For
                        Next
                    End If
                End If
                ' Closing here flushes the unchecked branch's text to PO.csv. The Finally block's
                ' later Close on the same writer has no further effect.
                strWrite.Close()

            Else

                ' Checked branch. The header follows the same rules, but a delivery line may
                ' follow each product line that ends a run of rows sharing one SaleOrderID.
                strWrite = New StreamWriter(frmSelfBill.App_Path() & "PO.csv")
                ' Plays the role of bAddDeliveryMEthodColumn in this branch. It starts from the
                ' e-business setting and becomes True once a data row writes column 20; while it
                ' stays False, a delivery line is considered after each row.
                Dim bIsDeliveryMethodColumnPresent As Boolean = False
                ' Plays the role of bIsDeliveryMethodAdded in this branch. It decides whether
                ' column 20 appears in the header and in each data row.
                Dim bIsDeliveryMethodUsedInFile As Boolean = False

                For i = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                    iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColoumnID"))
                    If iCurrentExportFileColumnID = 20 Then
                        ' Starts from bUsedInFile, with a null read as False. Only the e-business
                        ' check that follows can change it, and only to True.
                        bIsDeliveryMethodUsedInFile = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("bUsedInFile")), 0, dsPO.Tables("tblExportFileColumn").Rows(i).Item("bUsedInFile"))

                        'check E-Business Feature is On 
                        If cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9").Length > 0 Then
                            ' The same lookup as in the unchecked branch, which again overwrites
                            ' the form-level intSupplierID.
                            intSupplierID = IIf(IsDBNull(cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0)("SupplierID")), 0, cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0)("SupplierID"))

                            'If current supplier id is the e-business supplier id then 
                            If iSupplierID = intSupplierID Then

                                ' When this is True for the matching supplier, both flags end up
                                ' True. Column 20 is then written on every line and no delivery
                                ' lines are added.
                                bIsDeliveryMethodColumnPresent = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0)("bSendDeliveryMethodasColumn")

                                If bIsDeliveryMethodColumnPresent = True Then
                                    bIsDeliveryMethodUsedInFile = True
                                End If
                            End If
                        End If
                        'change to add Delivery method colum
                        'generate extra colum here
                        If bIsDeliveryMethodUsedInFile = True Then
                            ' The header cell for column 20 is written only when bUsedInFile or
                            ' the e-business setting turned the flag on. Its commas are replaced
                            ' just as for the other names.
                            strWrite.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")), "", dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                        End If
                    Else
                        strWrite.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")), "", dsPO.Tables("tblExportFileColumn").Rows(i).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                    End If
                Next
                strWrite.Write(vbNewLine)

                ' Each detail row i gives one product line, possibly followed at once by one
                ' delivery line.
                For i = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1

                    student = New StringBuilder
                    For j As Integer = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                        iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID"))

                        Select Case iCurrentExportFileColumnID

                            Case 1 '"Reference"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0)("Reference")), "", dsPO.Tables("PurchaseOrder").Rows(0)("Reference")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 2 '"SaleOrderRef" Sales order Ref   

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 3 '"DealerAccountNo"  

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 4 ' "Title"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 5 ' "CustomerName"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 6 '"CompanyName"  

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 7 '"AddressLine1" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 8   ' "AddressLine2"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 9   ' "AddressLine3"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 10 '"AddressLine4" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 11  '"AddressLine5"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 12 '"City"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 13  '"County/State"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 14 '"PostCode"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 15 ' "CustomerPhoneNumber" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                student.Append(",")


                            Case 16 ' "InvoiceNote" 

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 17 'case "InternalNote"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 18 ' "DeliveryNote"

                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 19 'case "ProductCode"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("ProductCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("ProductCode")).ToString.Replace(",", " "))
                                student.Append(",")

                            Case 20 ' "DeliveryMethod"

                                ' The flag set here is tested only after the row is written. So
                                ' when column 20 is in use, the first row already sets it, and no
                                ' row in the file gets a delivery line.
                                If bIsDeliveryMethodUsedInFile = True Then
                                    bIsDeliveryMethodColumnPresent = True
                                    student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")).ToString.Replace(",", " "))
                                    student.Append(",")
                                End If
                            Case 21 'case "POQty"
                                ' Quantity on product lines comes from POQty; on delivery lines
                                ' below it is the literal 1.
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("POQty")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("POQty")).ToString.Replace(",", " "))
                                student.Append(",")


                                'Supplier Stock Cost  
                            Case 22 ' "SupplierCost"
                                'Get netprice per item and export it 
                                student.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SupplierCost")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("SupplierCost"))), "###0.00").ToString())
                                student.Append(",")
                            Case 23 'case "BANReference"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")).ToString.Replace(",", " "))
                                student.Append(",")
                            Case 24 'case "Email"
                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")).ToString.Replace(",", " "))
                                student.Append(",")

                        End Select

                    Next

                    ' The product line is written before any delivery line for the same row, so a
                    ' delivery line always comes directly below the product line it follows.
                    strWrite.Write(student.ToString)
                    strWrite.Write(vbNewLine)

                    ' This check runs after every product line. It stays open only while column 20
                    ' is not being written.
                    If bIsDeliveryMethodColumnPresent = False Then
                        ' The current row's own DeliveryMethod decides. If it is empty or null, no
                        ' delivery line is written for this row, even when the row ends its sale
                        ' order run.
                        If IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")).ToString.Replace(",", " ") <> "" Then
                            ' True when another detail row follows. For example, with 3 rows, i =
                            ' 0 and i = 1 pass this test, while i = 2, the last row, goes to the
                            ' Else branch.
                            If dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1 >= i + 1 Then
                                ' A delivery line is written only when the next row has a
                                ' different SaleOrderID, with nulls read as 0, so it lands after
                                ' the last of the consecutive rows for one sale order. Example
                                ' with SaleOrderIDs 5, 5, 7 and a DeliveryMethod on every row: i =
                                ' 0 writes none since 5 equals 5, i = 1 writes one since 5 differs
                                ' from 7, and i = 2 writes one as the last row. Rows of one sale
                                ' order that are not next to each other get one delivery line per
                                ' run.
                                If IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderID")), 0, dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderID")) <> IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i + 1)("SaleOrderID")), 0, dsPO.Tables("PurchaseOrderDetail").Rows(i + 1)("SaleOrderID")) Then
                                    ' The delivery line takes its values from row i, which is the
                                    ' last row of its run.
                                    student = New StringBuilder
                                    For j As Integer = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                                        iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID"))

                                        Select Case iCurrentExportFileColumnID

                                            Case 1 '"Reference"
                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0)("Reference")), "", dsPO.Tables("PurchaseOrder").Rows(0)("Reference")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 2 '"SaleOrderRef" Sales order Ref   

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 3 '"DealerAccountNo"  

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 4 ' "Title"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 5 ' "CustomerName"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")).ToString.Replace(",", " "))
                                                student.Append(",")


                                            Case 6 '"CompanyName"  

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 7 '"AddressLine1" 

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 8   ' "AddressLine2"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 9   ' "AddressLine3"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")).ToString.Replace(",", " "))
                                                student.Append(",")


                                            Case 10 '"AddressLine4" 

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 11  '"AddressLine5"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")).ToString.Replace(",", " "))
                                                student.Append(",")


                                            Case 12 '"City"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 13  '"County/State"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")).ToString.Replace(",", " "))
                                                student.Append(",")


                                            Case 14 '"PostCode"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 15 ' "CustomerPhoneNumber" 

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                                student.Append(",")


                                            Case 16 ' "InvoiceNote" 

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 17 'case "InternalNote"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 18 ' "DeliveryNote"

                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 19 ' "DeliveryMethod"

                                                ' As in the other delivery lines, DeliveryMethod
                                                ' goes under the column that holds ProductCode, and
                                                ' column 20 gets no cell. That fits the header,
                                                ' which left column 20 out whenever this code is
                                                ' reached.
                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")).ToString.Replace(",", " "))
                                                student.Append(",")

                                            Case 21 'case "POQty"
                                                'Qty always 1
                                                student.Append("1")
                                                student.Append(",")

                                                'Delivery method supplier cost  
                                            Case 22 ' "SupplierCost"
                                                ' The delivery charge for the run comes from row i's
                                                ' DeliveryMethodSupplierCost, with the same currency
                                                ' symbol and two-decimal format as the stock cost.
                                                student.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethodSupplierCost")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethodSupplierCost"))), "###0.00").ToString())
                                                student.Append(",")
                                            Case 23 'case "BANReference"
                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")).ToString.Replace(",", " "))
                                                student.Append(",")
                                            Case 24 'case "Email"
                                                student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")).ToString.Replace(",", " "))
                                                student.Append(",")
                                        End Select
                                    Next
                                    strWrite.Write(student.ToString)
                                    strWrite.Write(vbNewLine)
                                End If
                            Else
                                ' The last detail row always ends its run, so its delivery line is
                                ' written without comparing SaleOrderIDs, provided its
                                ' DeliveryMethod is not empty.
                                student = New StringBuilder
                                For j As Integer = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                                    iCurrentExportFileColumnID = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID")), 0, dsPO.Tables("tblExportFileColumn").Rows(j).Item("ExportFileColoumnID"))

                                    Select Case iCurrentExportFileColumnID

                                        Case 1 '"Reference"
                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0)("Reference")), "", dsPO.Tables("PurchaseOrder").Rows(0)("Reference")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 2 '"SaleOrderRef" Sales order Ref   

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("SaleOrderRef")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 3 '"DealerAccountNo"  

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DealerAccountNo")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 4 ' "Title"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Title")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 5 ' "CustomerName"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerName")).ToString.Replace(",", " "))
                                            student.Append(",")


                                        Case 6 '"CompanyName"  

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CompanyName")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 7 '"AddressLine1" 

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine1")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 8   ' "AddressLine2"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine2")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 9   ' "AddressLine3"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine3")).ToString.Replace(",", " "))
                                            student.Append(",")


                                        Case 10 '"AddressLine4" 

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine4")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 11  '"AddressLine5"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("AddressLine5")).ToString.Replace(",", " "))
                                            student.Append(",")


                                        Case 12 '"City"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("City")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 13  '"County/State"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("County/State")).ToString.Replace(",", " "))
                                            student.Append(",")


                                        Case 14 '"PostCode"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("PostCode")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 15 ' "CustomerPhoneNumber" 

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                            student.Append(",")


                                        Case 16 ' "InvoiceNote" 

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InvoiceNote")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 17 'case "InternalNote"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("InternalNote")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 18 ' "DeliveryNote"

                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryNote")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 19 ' "DeliveryMethod"

                                            ' The DeliveryMethod text again goes under the
                                            ' product-code column, taken from the last detail row.
                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethod")).ToString.Replace(",", " "))
                                            student.Append(",")

                                        Case 21 'case "POQty"
                                            'Qty always 1
                                            student.Append("1")
                                            student.Append(",")

                                            'Delivery method supplier cost  
                                        Case 22 ' "SupplierCost"
                                            ' The cost comes from the last row's
                                            ' DeliveryMethodSupplierCost; a null or 0 gives the
                                            ' currency symbol followed by 0.00.
                                            student.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethodSupplierCost")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("DeliveryMethodSupplierCost"))), "###0.00").ToString())
                                            student.Append(",")
                                        Case 23 'case "BANReference"
                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("BANReference")).ToString.Replace(",", " "))
                                            student.Append(",")
                                        Case 24 'case "Email"
                                            student.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")), "", dsPO.Tables("PurchaseOrderDetail").Rows(i)("Email")).ToString.Replace(",", " "))
                                            student.Append(",")
                                    End Select
                                Next
                                ' Written right after the last product line, so when it is present
                                ' it is the final line of the file.
                                strWrite.Write(student.ToString)
                                strWrite.Write(vbNewLine)
                            End If
                        End If
                    End If
                Next
                ' This closes and flushes the single-PO file. If an exception is thrown earlier,
                ' the Finally block closes it.
                strWrite.Close()
            End If


        Catch ex As Exception
            ' The message reports the error, and it is not rethrown, so the caller gets no sign of
            ' failure. Any lines written before the error stay in PO.csv once the writer is closed
            ' below.
            MsgBox(ex.Message, MsgBoxStyle.Information, "salestar connect")
        Finally
            ' This also runs after a successful export, when the writer is already closed, and the
            ' repeated Close does nothing. The Nothing test covers the case where PO.csv could not
            ' be opened at all.
            If strWrite IsNot Nothing Then strWrite.Close()
            ' Puts back the cursor set at the start of the method, after success or error alike.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
