' Reads an uploaded order table, expands it into one row per product line, and checks it in
' stages, logging each stage to the list view. Validate first builds the working table from
' columns named PNOn/QTYn. It then checks order references locally and through the web service,
' checks product codes against the cached product table, and checks customer name and address. Any
' failure jumps to a shared error label that leaves only Close visible. Success keeps the expanded
' table for btnComplet_Click to hand to the owning fulfilment form. Option Compare Text makes the
' string comparisons below case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Public Class frmValidateFile

    ''' <summary>
    ''' Source rows as read from the file; only the DataSet constructor fills it, so Validate on a
    ''' form built with New() throws and ends in the Catch branch.
    ''' </summary>
    Dim mValidateDt As DataTable
    ''' <summary>
    ''' The list item most recently added by ShowList, which later calls with IsSame = True
    ''' overwrite in place.
    ''' </summary>
    Dim mitem As ListViewItem

    Private miPriceType As Integer

    ''' <summary>
    ''' Expanded, validated order lines, set only when every stage passes.
    ''' </summary>
    Dim mDsvalidated As DataTable
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal VlidateDataset As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mValidateDt = VlidateDataset.Tables(0)
    End Sub
    WriteOnly Property PriceType() As Integer
        Set(ByVal Value As Integer)
            miPriceType = Value
        End Set
    End Property
    ''' <summary>
    ''' Each stage runs only if the one before it passed. Errors take GoTo zAppError and skip the
    ''' rest, and Exit Sub stops a successful run from falling into that label.
    ''' </summary>
    Sub Validate()
        Try


            Dim vdt As New DataTable
            createdataset(vdt)
            ShowList("Reading File .....", 0)
            Dim Row As DataRow
            For Each r As DataRow In mValidateDt.Rows()
                ' Index of the next PNOn/QTYn pair expected for this source row.
                Dim istart As Integer = 1
                Row = vdt.NewRow()
                vdt.Rows.Add(Row)
                Row("name") = r("Customer Name")
                Row("Post Code") = r("Postcode")
                ' Header fields go only on the first line of each order. Later lines created
                ' inside the column loop get just name, post code, a shorter delivery address,
                ' order reference and dealer number.
                Row("Delivary Address") = r("Postcode") & "," & r("Add1") & "," & r("Add2") & "," & r("Add3") & "," & r("Town") & "," & r("County") & ""
                Row("CustOrderRef") = r("Cust#Ord#No#")
                Row("DealerACNo") = r("Dealer A/C No#")
                Row("Address1") = r("Add1") & ""
                Row("Address2") = r("Add2") & ""
                Row("Address3") = r("Add3") & ""
                Row("Town") = r("Town") & ""
                Row("County") = r("County") & ""
                Row("Phonenumber") = CStr(r("Customer Phone Number") & "")
                Row("InvoiceNote") = CStr(r("Invoice Note") & "")
                Row("InternalNote") = CStr(r("Internal Note") & "")
                Row("DeliveryNote") = CStr(r("Delivery Note") & "")
                ' DoEvents keeps the form repainting so the progress list updates during long
                ' loops; this applies to the later calls too.
                Application.DoEvents()
                Application.DoEvents()
                For Each cl As DataColumn In mValidateDt.Columns()
                    If "PNO" & istart.ToString = cl.ColumnName.ToString.ToUpper Then
                        If (r(("PNO" & istart.ToString)) & "".Trim <> "") Then
                            Row("Product Code") = r(("PNO" & istart.ToString))
                        End If
                    End If
                    If "QTY" & istart.ToString = cl.ColumnName.ToString.ToUpper Then
                        If (r(("Qty" & istart.ToString)) & "" <> "") Then
                            Row("Qty") = Val(r(("QTY" & istart.ToString)))
                            ' A non-empty quantity closes the current line and opens a fresh one
                            ' for the next pair.
                            istart = istart + 1
                            Row = vdt.NewRow()
                            vdt.Rows.Add(Row)
                            Row("name") = r("Customer Name")
                            Row("Post Code") = r("Postcode")
                            Row("Delivary Address") = r("Add1") & "," & r("Add2") & "," & r("Add3")
                            Row("CustOrderRef") = r("Cust#Ord#No#")
                            Row("DealerACNo") = r("Dealer A/C No#")
                        End If

                    End If
                Next
                ' Removes the last row opened for this source row, which has no quantity yet. If
                ' no quantity matched at all, that is the first row itself.
                If vdt.Rows.Count <> 0 Then
                    vdt.Rows.Remove(Row)

                End If
            Next

            ShowList("Reading File Completed .....", 1)
            Application.DoEvents()
            ShowList("Validating Customer Order Reference 0 of " & mValidateDt.Rows.Count.ToString & " .....", 3)
            Application.DoEvents()
            Dim iRowNum As Integer = 0
            For Each r As DataRow In mValidateDt.Rows
                iRowNum += 1
                ShowList("Validating Customer Order Reference  " & iRowNum.ToString & " of " & mValidateDt.Rows.Count.ToString & " .....", 3, True)
                Application.DoEvents()
                ' An empty reference fails the whole file at the first offending row.
                If (r("Cust#Ord#No#") Is DBNull.Value Or (r("Cust#Ord#No#") & "" = "")) Then
                    ShowList("Customer Order Reference Cannot be blank ..... ", 2, True)
                    Application.DoEvents()
                    GoTo zAppError
                End If
                Dim iKacnNo As Integer = 0
                ' The count includes the row itself, so a value above 1 means another row shares
                ' the reference.
                For Each c As DataRow In mValidateDt.Rows()
                    If c("Cust#Ord#No#") = r("Cust#Ord#No#") Then
                        iKacnNo += 1
                    End If
                Next
                If iKacnNo > 1 Then
                    ShowList("Dublicate Customer Order Reference..... ", 2, True)
                    Application.DoEvents()
                    GoTo zAppError
                End If
            Next
            Dim dst As New DataSet
            dst.Merge(vdt)
            ' Sends the expanded lines to the service. An empty result means none of the
            ' references exist yet; otherwise the returned text is shown as the existing
            ' reference.
            Dim sdupKey As String = oWS.FulfilmentOrderReferanceValidation(cSession.DealerCode, dst, "")
            If sdupKey.Equals("") Then
                ShowList("Customer Order Reference Validation Completed .....", 1)
                Application.DoEvents()

            Else
                ShowList("Customer Order Reference: " & sdupKey & ".  Already Exist.", 2, True)
                Application.DoEvents()
                GoTo zAppError
            End If
            ShowList("Validating Product 0 of " & vdt.Rows.Count.ToString & " .....", 3)
            Application.DoEvents()
            Dim i As Integer = 0

            Dim ds As DataSet = cSession.dsCache
            For Each r As DataRow In vdt.Rows
                Dim rws() As DataRow
                i += 1
                ShowList("Validating Product " & i.ToString & " of " & vdt.Rows.Count.ToString & " .....", 3, True)
                Application.DoEvents()
                ' Single quotes are doubled so a code containing an apostrophe stays a valid
                ' Select filter literal. No matching row in the cached tblProduct means the code
                ' is invalid.
                rws = ds.Tables("tblProduct").Select("ProductCode = '" & Replace(r("Product Code") & "", "'", "''") & "'")
                If rws.Length = 0 Then
                    ShowList("Invalid Product Code (" & r("Product Code") & ") .....", 2, True)
                    Application.DoEvents()
                    GoTo zAppError
                End If
            Next
            ShowList("Validating Product Completed .....", 1)
            Application.DoEvents()
            ShowList("Validating Customer 0 of " & mValidateDt.Rows.Count.ToString & " .....", 3)
            Application.DoEvents()
            Dim iRow As Integer = 0
            For Each r As DataRow In mValidateDt.Rows
                iRow += 1
                ShowList("Validating Customer " & iRow.ToString & " of " & mValidateDt.Rows.Count.ToString & " .....", 3, True)
                Application.DoEvents()
                If (r("Customer Name") Is DBNull.Value Or (r("Customer Name") & "" = "")) Then
                    ShowList(" Customer Validation Fail .....", 2, True)
                    Application.DoEvents()
                    GoTo zAppError
                End If
                ' Fails only when all three address lines are blank; one filled line is enough.
                If (r("add1") Is DBNull.Value Or (r("add1") & "" = "")) And (r("add2") Is DBNull.Value Or (r("add2") & "" = "")) And (r("add3") Is DBNull.Value Or (r("add3") & "" = "")) Then
                    ShowList(" Customer Validation Fail .....", 2, True)
                    Application.DoEvents()
                    GoTo zAppError
                End If
            Next
            ShowList("Customer Validation Completed .....", 1)
            Application.DoEvents()
            ' Only a full pass reaches here: Complete replaces Close, and the expanded table is
            ' kept for the owner.
            lblMsg.Text = "File Validation Successfully done"
            btnClose.Visible = False
            btnComplet.Visible = True
            mDsvalidated = vdt
            Exit Sub

zAppError:
            lblMsg.Text = "File Validation Complete With Errors"
            btnClose.Visible = True
            btnComplet.Visible = False
        Catch ex As Exception
            ShowList("Error in validation", 2, True)
            lblMsg.Text = "File Validation Complete With Errors"
            btnClose.Visible = True
            btnComplet.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Defines the working table's columns, clearing any existing ones first so the table can be
    ''' reused. CustID is declared but is not filled by Validate.
    ''' </summary>
    Private Sub createdataset(ByVal ds As DataTable)
        With ds
            .Columns.Clear()
            .Columns.Add("name", Type.GetType("System.String"))
            .Columns.Add("Post Code", Type.GetType("System.String"))
            .Columns.Add("Delivary Address", Type.GetType("System.String"))
            .Columns.Add("Product Code", Type.GetType("System.String"))
            .Columns.Add("Qty", Type.GetType("System.Decimal"))
            .Columns.Add("CustOrderRef", Type.GetType("System.String"))
            .Columns.Add("CustID", Type.GetType("System.Int32"))
            .Columns.Add("DealerACNo", Type.GetType("System.String"))
            .Columns.Add("Address1", Type.GetType("System.String"))
            .Columns.Add("Address2", Type.GetType("System.String"))
            .Columns.Add("Address3", Type.GetType("System.String"))
            .Columns.Add("Town", Type.GetType("System.String"))
            .Columns.Add("County", Type.GetType("System.String"))
            .Columns.Add("Phonenumber", Type.GetType("System.String"))

            .Columns.Add("InvoiceNote", Type.GetType("System.String"))
            .Columns.Add("InternalNote", Type.GetType("System.String"))
            .Columns.Add("DeliveryNote", Type.GetType("System.String"))
        End With


    End Sub
    ''' <summary>
    ''' Image index 3 is used while counting, 1 on completion and 2 on errors. With IsSame = True
    ''' the previous item is updated instead of adding a new one, so a prior call must already have
    ''' set mitem.
    ''' </summary>
    Private Sub ShowList(ByVal Str As String, ByVal ImageInex As Integer, Optional ByVal IsSame As Boolean = False)
        If IsSame = False Then
            mitem = New ListViewItem
            mitem = lstValidate.Items.Add(Str)
            mitem.ImageIndex = ImageInex
        Else
            mitem.Text = Str
            mitem.ImageIndex = ImageInex
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnComplet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplet.Click
        ' Hands the validated table to the owner form, which must be a frmFulfilmentSales for the
        ' cast to succeed.
        CType(CalritroOwner, frmFulfilmentSales).AddToGrid = mDsvalidated
        Me.Close()
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
