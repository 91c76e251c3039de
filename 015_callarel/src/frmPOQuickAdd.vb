' The form lays out its controls in code and fills the supplier list from the web service when it
' loads. On OK it checks the inputs, then appends one header row to the caller's data set, first
' creating the PurchaseOrder table and any missing columns so the row fits whatever shape was
' passed in. The row gets -1 as its order ID, the logged-in site as receiving site and status type
' 1. It then sets a flag on the owning form before closing; Cancel just closes, adding no row and
' setting no flag.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Goods received without a purchase order (frmGRN's New > Without PO): the supplier and the
''' supplier's reference (delivery note or invoice) make the order header that the GRN is booked
''' against; the GRN's lines are then picked as products not on an order. OK puts the header
''' row into the order data set frmGRN hands in (PurchaseOrderSelect(-1)); Cancel leaves it
''' empty, which frmGRN reads as nothing done.
''' </summary>
Public Class frmPOQuickAdd
    Inherits frmBase

    Friend WithEvents cmbSupplier As ComboBox
    Friend WithEvents txtReference As TextBox
    Friend WithEvents dtpExpectedDate As DateTimePicker
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    ''' <summary>
    ''' The caller's data set is filled in place and never replaced, so the caller sees the new row
    ''' once the dialog closes.
    ''' </summary>
    Private ReadOnly mdsPurchaseOrder As DataSet

    Public Sub New(ByVal dsPurchaseOrder As DataSet)
        mdsPurchaseOrder = dsPurchaseOrder
        Text = "salestar connect - " & mCommon.TranslateText("Receive without purchase order")
        ClientSize = New Size(380, 160)
        ' Each label sits 30 pixels below the previous one, matching the 14, 44 and 74 tops of the
        ' three inputs; label tops are shifted by 3 to line up with the input text.
        Dim y As Integer = 14
        For Each sLabel As String In {"Supplier:", "Supplier reference:", "Delivery date:"}
            Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel), .Location = New Point(12, y + 3), .AutoSize = True})
            y += 30
        Next
        cmbSupplier = New ComboBox With {.Name = "cmbSupplier", .Location = New Point(130, 14), .Width = 238, .DropDownStyle = ComboBoxStyle.DropDownList}
        txtReference = New TextBox With {.Name = "txtReference", .Location = New Point(130, 44), .Width = 238, .MaxLength = 50}
        dtpExpectedDate = New DateTimePicker With {.Name = "dtpExpectedDate", .Location = New Point(130, 74), .Width = 120, .Format = DateTimePickerFormat.Short}
        btnOK = New Button With {.Name = "btnOK", .Text = mCommon.TranslateText("OK"), .Location = New Point(168, 116), .Width = 96}
        btnCancel = New Button With {.Name = "btnCancel", .Text = mCommon.TranslateText("Cancel"), .Location = New Point(272, 116), .Width = 96}
        Controls.AddRange(New Control() {cmbSupplier, txtReference, dtpExpectedDate, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub frmPOQuickAdd_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim ds As DataSet = Common.oWS.SupplierList(-1, cSession.DealerCode)
            Dim dv As New DataView(ds.Tables(0))
            ' Inactive suppliers are hidden only when the list has a bIsActive column; otherwise
            ' every supplier is offered. A failed load shows the message and leaves the list
            ' empty.
            If ds.Tables(0).Columns.Contains("bIsActive") Then dv.RowFilter = "bIsActive = True"
            dv.Sort = "Name"
            cmbSupplier.DisplayMember = "Name"
            cmbSupplier.ValueMember = "SupplierID"
            cmbSupplier.DataSource = dv
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' An empty list, including one left by a failed load, leaves SelectedValue as Nothing,
            ' so OK stops here.
            If cmbSupplier.SelectedValue Is Nothing Then
                mCommon.MsgBox("Please select the supplier.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If txtReference.Text.Trim = "" Then
                mCommon.MsgBox("Please enter the supplier's reference.", MsgBoxStyle.Information, "salestar connect")
                txtReference.Focus()
                Exit Sub
            End If
            If Not mdsPurchaseOrder.Tables.Contains("PurchaseOrder") Then mdsPurchaseOrder.Tables.Add("PurchaseOrder")
            Dim dt As DataTable = mdsPurchaseOrder.Tables("PurchaseOrder")
            ' A missing column's type comes from its name, and later rules override earlier ones:
            ' "PurchaseOrderID" becomes Integer, "ExpectedDeliveryDate" becomes Date,
            ' "bVATNotApplicable" becomes Boolean, and any other name stays String. Columns that
            ' already exist keep their own type.
            For Each sColumn As String In {"PurchaseOrderID", "SupplierID", "ReceivingSiteID", "OrderStatusTypeID", "OrderStatus", "Reference", "SupplierReference", "ExpectedDeliveryDate", "InsertedTime", "UpdatedTime", "bVATNotApplicable", "bImportedfromASN"}
                If Not dt.Columns.Contains(sColumn) Then
                    Dim t As Type = GetType(String)
                    If sColumn.EndsWith("ID") Then t = GetType(Integer)
                    If sColumn.EndsWith("Date") OrElse sColumn.EndsWith("Time") Then t = GetType(Date)
                    If sColumn.StartsWith("b") Then t = GetType(Boolean)
                    dt.Columns.Add(sColumn, t)
                End If
            Next
            Dim dr As DataRow = dt.NewRow
            dr("PurchaseOrderID") = -1
            dr("SupplierID") = CInt(cmbSupplier.SelectedValue)
            dr("ReceivingSiteID") = cSession.LogedInSiteID
            dr("OrderStatusTypeID") = 1
            dr("OrderStatus") = mCommon.TranslateText("Open")
            ' The one text box supplies both the order reference and the supplier reference.
            dr("Reference") = txtReference.Text.Trim
            dr("SupplierReference") = txtReference.Text.Trim
            ' Only the date part is stored, so the time of day in the picker's value is dropped.
            dr("ExpectedDeliveryDate") = dtpExpectedDate.Value.Date
            dr("InsertedTime") = Now
            dr("bVATNotApplicable") = False
            dr("bImportedfromASN") = False
            dt.Rows.Add(dr)
            ' The POQuickAddOkPress member of the owning form is set by late binding. An error
            ' here goes to the catch below after the row is already in the table, and the form
            ' stays open.
            CallByName(SalestarOwner, "POQuickAddOkPress", CallType.Let, True)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
