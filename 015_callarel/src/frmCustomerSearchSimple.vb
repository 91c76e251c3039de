' Searches customers by name, company, post code and mobile in one service call, lists the
' matches, and passes the chosen customer to the owning form. The constructor fixes the sale flag
' and customer type. The caller then sets the public options before the form loads. Search fills
' mdsResults and the grid. Select, a double-click and a newly added customer all end in HandOn,
' which chooses the owner's receiving member by the owner's class name. Before handing on a grid
' row, SelectCustomer asks the service for that customer by ID and uses the returned row when one
' matches.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The simple customer search: customers found by name, company, post code or mobile
''' (wsMain.CustomerSearchSaleAdvanced, of one customer type or all). The customer chosen goes to
''' the screen that opened the search: the account, contra, cash back and call screens take it as
''' Customer, the invoice as SelectedCustOrDealer, the sale screens as SaleCustomer; from the main
''' window it opens the customer's own screen.
''' </summary>
Public Class frmCustomerSearchSimple
    Inherits frmBase

    Friend WithEvents txtName As TextBox
    Friend WithEvents txtCompany As TextBox
    Friend WithEvents txtPostCode As TextBox
    Friend WithEvents txtMobile As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvResults As DataGridView
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnNew As Button
    Friend WithEvents btnClose As Button

    ''' <summary>True when the customer is wanted for a sale (its credit terms are then checked).</summary>
    Private mbForSale As Boolean
    ''' <summary>1 personal, 2 corporate customers; 0 all.</summary>
    Private miCustomerTypeID As Integer
    ''' <summary>
    ''' Set by the Search button and by SearchResult; OnSelectClicked falls back to its first
    ''' table's first row when the grid has no current row.
    ''' </summary>
    Private mdsResults As DataSet

    Public Property SalesPersonID As Integer
    ''' <summary>
    ''' Only matters for a dialog built for a sale: the flag sent to CustomerSearchSaleForID is
    ''' mbForSale AndAlso this value.
    ''' </summary>
    Public Property CheckCreditTerms As Boolean
    ''' <summary>Shows the New button, which adds a personal or corporate customer and chooses it.</summary>
    Public Property EnableAddPersonalAndB2BCustomers As Boolean

    Public Sub New()
        ' The parameterless form searches all customer types and is not for a sale.
        Me.New(False, 0)
    End Sub

    Public Sub New(ByVal bForSale As Boolean, ByVal iCustomerTypeID As Integer)
        mbForSale = bForSale
        miCustomerTypeID = iCustomerTypeID
        Text = "salestar connect - " & mCommon.TranslateText("customer search")
        ClientSize = New Size(720, 440)
        Dim x As Integer = 12
        For Each sLabel As String In {"Name:", "Company:", "Post code:", "Mobile:"}
            Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel), .Location = New Point(x, 10), .AutoSize = True})
            ' Labels sit 150 pixels apart (x = 12, 162, 312, 462), the same columns as the four
            ' text boxes below them.
            x += 150
        Next
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(12, 28), .Width = 140}
        txtCompany = New TextBox With {.Name = "txtCompany", .Location = New Point(162, 28), .Width = 140}
        txtPostCode = New TextBox With {.Name = "txtPostCode", .Location = New Point(312, 28), .Width = 140}
        txtMobile = New TextBox With {.Name = "txtMobile", .Location = New Point(462, 28), .Width = 140}
        btnSearch = New Button With {.Name = "btnSearch", .Text = mCommon.TranslateText("Search"), .Location = New Point(612, 26), .Width = 96}
        dgvResults = New DataGridView With {.Name = "dgvResults", .Location = New Point(12, 60), .Size = New Size(696, 330), .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnNew = New Button With {.Name = "btnNew", .Text = mCommon.TranslateText("New"), .Location = New Point(12, 400), .Width = 96, .Visible = False, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnSelect = New Button With {.Name = "btnSelect", .Text = mCommon.TranslateText("Select"), .Location = New Point(506, 400), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(612, 400), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {txtName, txtCompany, txtPostCode, txtMobile, btnSearch, dgvResults, btnNew, btnSelect, btnClose})
        AcceptButton = btnSearch
    End Sub

    Private Sub frmCustomerSearchSimple_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Callers set these properties between construction and showing the form, so they are
        ' applied here rather than in the constructor.
        btnNew.Visible = EnableAddPersonalAndB2BCustomers
        ' Only a personal-customer search (type 1) disables the company box; types 0 and 2 keep
        ' it.
        txtCompany.Enabled = miCustomerTypeID <> 1
        mCommon.GridStyling(dgvResults)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The four boxes go into their argument positions, trimmed; the remaining arguments
            ' are fixed constants, and miCustomerTypeID narrows the search to one type or none.
            mdsResults = Common.oWS.CustomerSearchSaleAdvanced(txtName.Text.Trim, txtPostCode.Text.Trim, txtMobile.Text.Trim, "", txtCompany.Text.Trim, "", "", #1/1/1900#, "", 0, True, miCustomerTypeID, cSession.DealerCode)
            dgvResults.DataSource = If(mdsResults.Tables.Count > 0, mdsResults.Tables(0), Nothing)
            For Each col As DataGridViewColumn In dgvResults.Columns
                ' Every column whose name ends in ID is hidden, but the values stay bound so
                ' SelectCustomer can read CustomerID.
                col.Visible = Not col.Name.EndsWith("ID")
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        SelectCustomer()
    End Sub

    Private Sub dgvResults_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResults.CellDoubleClick
        ' RowIndex is -1 on a header, so a header double-click does not choose.
        If e.RowIndex >= 0 Then SelectCustomer()
    End Sub

    ''' <summary>The chosen customer's sale row (credit terms checked for a sale) goes to the owner.</summary>
    Private Sub SelectCustomer()
        Try
            If dgvResults.CurrentRow Is Nothing Then
                mCommon.MsgBox("Please select a customer.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim drv As DataRowView = CType(dgvResults.CurrentRow.DataBoundItem, DataRowView)
            Dim iCustomerID As Integer = CInt(drv("CustomerID"))
            Dim drCustomer As DataRow = drv.Row
            Dim dsCustomer As DataSet = Common.oWS.CustomerSearchSaleForID(iCustomerID, mbForSale AndAlso CheckCreditTerms, cSession.DealerCode)
            If dsCustomer.Tables.Contains("tblCustomerSearch") AndAlso dsCustomer.Tables("tblCustomerSearch").Rows.Count > 0 Then
                ' The filter keeps only the row for this ID, so a returned table with several rows
                ' still yields the chosen customer. With no match, or no tblCustomerSearch table,
                ' the grid row is handed on unchanged.
                Dim drFound() As DataRow = dsCustomer.Tables("tblCustomerSearch").Select("CustomerID=" & iCustomerID)
                If drFound.Length > 0 Then drCustomer = drFound(0)
            End If
            ' The owner receives the customer before OK is set and the dialog closes, so it can
            ' act on the value as the dialog returns.
            HandOn(drCustomer)
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Hands the customer to the screen that opened the search, by the member it takes it with.</summary>
    Private Sub HandOn(ByVal drCustomer As DataRow)
        ' CalritroOwner is used when set, else SalestarOwner; with neither, nothing is handed on,
        ' yet the callers still set OK.
        Dim oOwner As Object = If(CalritroOwner IsNot Nothing, CalritroOwner, SalestarOwner)
        If oOwner Is Nothing Then Exit Sub
        ' Dispatch uses the owner's runtime class name alone, so any form not listed, including a
        ' derived one, is given SaleCustomer.
        Select Case oOwner.GetType().Name
            Case "frmMain"
                OpenCustomerScreen(CInt(drCustomer("CustomerID")))
            Case "frmInvoice"
                ' CallByName with CallType.Let assigns the property named at run time; a form
                ' lacking it throws, which the Catch blocks in SelectCustomer and btnNew_Click
                ' report.
                CallByName(oOwner, "SelectedCustOrDealer", CallType.Let, drCustomer)
            Case "frmContra", "frmCustomerCashBack", "frmCustomerCall", "frmSettleStandedInvoice"
                CallByName(oOwner, "Customer", CallType.Let, drCustomer)
            Case "frmRepairOrder"
                ' The repair order takes only the integer ID, not the row.
                CallByName(oOwner, "CustomerID", CallType.Let, CInt(drCustomer("CustomerID")))
            Case Else
                CallByName(oOwner, "SaleCustomer", CallType.Let, drCustomer)
        End Select
    End Sub

    ''' <summary>From the main window: the personal or corporate customer's own screen.</summary>
    Private Sub OpenCustomerScreen(ByVal iCustomerID As Integer)
        ' Only a corporate search (type 2) opens the corporate screen; any other type, including
        ' 0, opens the personal one.
        If miCustomerTypeID = 2 Then
            Dim bIsValid As Boolean = True
            Dim frmB2B As New Calritro.View.Customer.frmCustomerB2B(iCustomerID, bIsValid)
            ' The corporate screen is shown only when bIsValid is still True after construction;
            ' otherwise it is never shown.
            If bIsValid Then
                frmB2B.StartPosition = FormStartPosition.CenterScreen
                frmB2B.Show()
            End If
        Else
            Dim frm As New Calritro.View.Customer.frmCustomer()
            frm.CustomerID = iCustomerID
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        End If
    End Sub

    ''' <summary>Adds a customer (corporate for a corporate search) and chooses it once saved.</summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        Try
            Dim frm As Calritro.View.Customer.frmCustomer
            If miCustomerTypeID = 2 Then
                Dim bIsValid As Boolean = True
                ' ID 0 opens the corporate screen empty, for a new customer.
                frm = New Calritro.View.Customer.frmCustomerB2B(0, bIsValid)
            Else
                frm = New Calritro.View.Customer.frmCustomer()
            End If
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            ' CustomerDataRow is read after the modal screen closes and before it is disposed, so
            ' the saved row survives the Dispose.
            Dim drCustomer As DataRow = frm.CustomerDataRow
            frm.Dispose()
            ' Nothing means no customer was saved, so the search stays open with its results.
            If drCustomer IsNot Nothing Then
                HandOn(drCustomer)
                DialogResult = DialogResult.OK
                Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
