Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' A customer's (or dealer's) sales ledger account: its outstanding invoices, credit notes,
''' payments and refunds up to a cut-off date. The user ticks invoices and the payments or credits
''' that settle them and allocates them (wsMain.PaymentAllocation), or prints the account
''' statement. The main window's Customer Account button, the dealer screen, the contra screen and
''' the dealer payments screen open it.
''' </summary>
Public Class frmSettleStandedInvoice
    Inherits frmBase

    Friend WithEvents lblCustomer As Label
    Friend WithEvents lnkCustomer As LinkLabel
    Friend WithEvents lblCutOffDate As Label
    Friend WithEvents dtpCutOffDate As DateTimePicker
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvAccount As DataGridView
    Friend WithEvents lblSelectedDebit As Label
    Friend WithEvents lblSelectedCredit As Label
    Friend WithEvents btnAllocate As Button
    Friend WithEvents btnStatement As Button
    Friend WithEvents btnClose As Button

    Private drCustomer As DataRow
    Private miCustomerID As Integer
    Private mdata As DataSet
    Private mAllocationDate As Date
    Private mdUserModifiedOutStdAmount As Double
    Private miStatementFormat As Integer
    Private mbFromCustomerScreen As Boolean
    Private mbFromDealerPayment As Boolean

    ''' <summary>Payment types whose outstanding amount is a credit to the customer.</summary>
    Private Shared ReadOnly CreditTypes As Integer() = {2, 4, 6, 7}

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("customer account")
        ClientSize = New Size(760, 480)
        lblCustomer = New Label With {.Text = mCommon.TranslateText("Customer:"), .Location = New Point(12, 15), .AutoSize = True}
        lnkCustomer = New LinkLabel With {.Name = "lnkCustomer", .Text = "Please Select", .Location = New Point(90, 15), .AutoSize = True}
        lblCutOffDate = New Label With {.Text = mCommon.TranslateText("Cut off date:"), .Location = New Point(420, 15), .AutoSize = True}
        dtpCutOffDate = New DateTimePicker With {.Name = "dtpCutOffDate", .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd/MMM/yyyy", .Location = New Point(510, 11), .Width = 120}
        btnSearch = New Button With {.Name = "btnSearch", .Text = mCommon.TranslateText("Search"), .Location = New Point(640, 9), .Width = 100}
        dgvAccount = New DataGridView With {.Name = "dgvAccount", .Location = New Point(12, 45), .Size = New Size(736, 340), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        lblSelectedDebit = New Label With {.Name = "lblSelectedDebit", .Location = New Point(12, 395), .AutoSize = True, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        lblSelectedCredit = New Label With {.Name = "lblSelectedCredit", .Location = New Point(250, 395), .AutoSize = True, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnAllocate = New Button With {.Name = "btnAllocate", .Text = mCommon.TranslateText("Allocate"), .Location = New Point(428, 430), .Width = 100, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnStatement = New Button With {.Name = "btnStatement", .Text = mCommon.TranslateText("Statement"), .Location = New Point(538, 430), .Width = 100, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(648, 430), .Width = 100, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {lblCustomer, lnkCustomer, lblCutOffDate, dtpCutOffDate, btnSearch, dgvAccount, lblSelectedDebit, lblSelectedCredit, btnAllocate, btnStatement, btnClose})
        dtpCutOffDate.Value = Date.Today
        CreateGridColumnStyle()
        CalculateTotals()
    End Sub

    ''' <summary>The customer whose account is shown (a tblCustomerSearch row); its account loads.</summary>
    Public WriteOnly Property Customer() As DataRow
        Set(ByVal value As DataRow)
            drCustomer = value
            If value Is Nothing Then Exit Property
            miCustomerID = CInt(value(If(value.Table.Columns.Contains("CustomerID"), "CustomerID", "DealerID")))
            Dim sName As String = ""
            If value.Table.Columns.Contains("OrganisationName") Then sName = value("OrganisationName") & ""
            If sName.Trim = "" AndAlso value.Table.Columns.Contains("FirstName") Then sName = Trim(value("FirstName") & " " & value("LastName"))
            lnkCustomer.Text = If(sName.Trim = "", CStr(miCustomerID), sName)
            LoadData()
        End Set
    End Property

    ''' <summary>The customer ID of the account when the customer row comes from elsewhere.</summary>
    Public WriteOnly Property SetCustomerAccount() As Integer
        Set(ByVal value As Integer)
            miCustomerID = value
        End Set
    End Property

    ''' <summary>True when a customer or dealer screen opened the account: the customer stays fixed.</summary>
    Public Property FromCustomerScreen() As Boolean
        Get
            Return mbFromCustomerScreen
        End Get
        Set(ByVal value As Boolean)
            mbFromCustomerScreen = value
            lnkCustomer.Enabled = Not value
        End Set
    End Property

    ''' <summary>
    ''' True when the dealer payments screen opened the account: the purchase ledger (what is owed
    ''' to the dealer) is settled instead of the sales ledger.
    ''' </summary>
    Public WriteOnly Property FromDealerPayment() As Boolean
        Set(ByVal value As Boolean)
            mbFromDealerPayment = value
            LoadData()
        End Set
    End Property

    ''' <summary>The statement layout chosen in frmAccountStatementSelection (1 or another).</summary>
    Public WriteOnly Property StatementFormat() As Integer
        Set(ByVal value As Integer)
            miStatementFormat = value
        End Set
    End Property

    ''' <summary>The date of the allocation, from frmAllocationDate.</summary>
    Public WriteOnly Property AllocationDate() As Date
        Set(ByVal value As Date)
            mAllocationDate = value
        End Set
    End Property

    ''' <summary>The part of a single outstanding amount to settle, from frmAllocationDate.</summary>
    Public WriteOnly Property UserModifiedOutStdAmount() As Double
        Set(ByVal value As Double)
            mdUserModifiedOutStdAmount = value
        End Set
    End Property

    Private Sub CreateGridColumnStyle()
        mCommon.GridStyling(dgvAccount)
        dgvAccount.AllowUserToAddRows = False
        dgvAccount.AllowUserToDeleteRows = False
        dgvAccount.AutoGenerateColumns = False
        dgvAccount.RowHeadersVisible = False
        dgvAccount.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        With dgvAccount.Columns
            .Clear()
            .Add(mCommon.AddDataGridViewColumn(" ", "Selecting", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))
            .Add(mCommon.AddDataGridViewColumn("Date", "Date", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
            .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 140, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
            .Add(mCommon.AddDataGridViewColumn("Type", "PaymentType", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
            .Add(mCommon.AddDataGridViewColumn("Debit Amount", "CreditAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.00"))
            .Add(mCommon.AddDataGridViewColumn("Credit Amount", "DebitAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.00"))
            .Add(mCommon.AddDataGridViewColumn("Outstanding Amount", "OutstandingAmount", 120, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "##0.00"))
        End With
    End Sub

    ''' <summary>
    ''' The customer's unallocated sales (or, from dealer payments, purchase) ledger entries up to the cut-off date; credits (payment
    ''' types 2, 4, 6 and 7) are shown with a negative outstanding amount.
    ''' </summary>
    Private Sub LoadData()
        Try
            If miCustomerID = 0 Then Exit Sub
            mdata = Common.oWS.CustomerAccountDetailSelect(miCustomerID, #1/1/1800#, dtpCutOffDate.Value.Date, True, mbFromDealerPayment, Not mbFromDealerPayment, cSession.DealerCode)
            Dim dt As DataTable = mdata.Tables("tblCustomerAccountDetail")
            If dt Is Nothing Then Exit Sub
            If Not dt.Columns.Contains("Selecting") Then dt.Columns.Add("Selecting", GetType(Boolean)).DefaultValue = False
            For Each dr As DataRow In dt.Rows
                If IsDBNull(dr("Selecting")) Then dr("Selecting") = False
                If Array.IndexOf(CreditTypes, CInt(Val(dr("PaymentTypeID") & ""))) >= 0 Then dr("OutstandingAmount") = -1 * CDec(Val(dr("OutstandingAmount") & ""))
            Next
            dt.AcceptChanges()
            dgvAccount.DataSource = dt.DefaultView
            CalculateTotals()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function SelectedRows() As DataRow()
        If mdata Is Nothing OrElse mdata.Tables("tblCustomerAccountDetail") Is Nothing Then Return New DataRow() {}
        Return mdata.Tables("tblCustomerAccountDetail").Select("Selecting = True")
    End Function

    ''' <summary>The ticked debits (invoices) and credits (payments, credit notes) shown below the grid.</summary>
    Private Sub CalculateTotals()
        Dim dDebit, dCredit As Decimal
        For Each dr As DataRow In SelectedRows()
            Dim dAmount As Decimal = CDec(Val(dr("OutstandingAmount") & ""))
            If dAmount >= 0 Then dDebit += dAmount Else dCredit -= dAmount
        Next
        lblSelectedDebit.Text = mCommon.TranslateText("Selected debits:") & " " & cSession.CurrencySymbol & Format(dDebit, "##0.00")
        lblSelectedCredit.Text = mCommon.TranslateText("Selected credits:") & " " & cSession.CurrencySymbol & Format(dCredit, "##0.00")
    End Sub

    ''' <summary>
    ''' Allocates the ticked credits to the ticked debits as of dAllocationDate and reloads the
    ''' account. False (with a message) when no debit or no credit is ticked.
    ''' </summary>
    Friend Function AllocateSelected(ByVal dAllocationDate As Date) As Boolean
        Dim drSelected() As DataRow = SelectedRows()
        If Not drSelected.Any(Function(dr) CDec(Val(dr("OutstandingAmount") & "")) > 0) OrElse Not drSelected.Any(Function(dr) CDec(Val(dr("OutstandingAmount") & "")) < 0) Then
            mCommon.MsgBox("Please select at least one invoice and one payment or credit to allocate.", MsgBoxStyle.Information, "salestar connect")
            Return False
        End If
        Dim dsAllocation As New DataSet
        dsAllocation.Merge(drSelected)
        ' The service takes the amounts as the account gives them: credits are turned back.
        For Each dr As DataRow In dsAllocation.Tables("tblCustomerAccountDetail").Rows
            If Array.IndexOf(CreditTypes, CInt(Val(dr("PaymentTypeID") & ""))) >= 0 Then dr("OutstandingAmount") = -1 * CDec(Val(dr("OutstandingAmount") & ""))
        Next
        Common.oWS.PaymentAllocation(dsAllocation, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, #1/1/1800#, dtpCutOffDate.Value.Date, True, mbFromDealerPayment, Not mbFromDealerPayment, False, dAllocationDate, cSession.DealerCode)
        LoadData()
        Return True
    End Function

    Private Sub btnAllocate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAllocate.Click
        Try
            If SelectedRows().Length = 0 Then
                mCommon.MsgBox("Please select the entries to allocate.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim frmDate As New frmAllocationDate
            frmDate.CalritroOwner = Me
            frmDate.CurrencySymbol = cSession.CurrencySymbol
            frmDate.StartPosition = FormStartPosition.CenterParent
            Dim bOK As Boolean = frmDate.ShowDialog() = DialogResult.OK
            frmDate.Dispose()
            If bOK Then AllocateSelected(mAllocationDate)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Shows the account statement in the layout the user picks.</summary>
    Private Sub btnStatement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatement.Click
        Try
            If mdata Is Nothing Then Exit Sub
            miStatementFormat = 0
            Dim frmFormat As New frmAccountStatementSelection
            frmFormat.CalritroOwner = Me
            frmFormat.StartPosition = FormStartPosition.CenterParent
            frmFormat.ShowDialog()
            frmFormat.Dispose()
            If miStatementFormat = 0 Then Exit Sub
            Dim rptStatement As CrystalDecisions.CrystalReports.Engine.ReportDocument
            If miStatementFormat = 1 Then
                rptStatement = New Calritro.Reports.rptAccountStatment
            Else
                rptStatement = New Calritro.Reports.rptAccountStatmentAternateFormat1
            End If
            rptStatement.SetDataSource(mdata.Tables("tblCustomerAccountDetail"))
            rptStatement.SetParameterValue("Customer", lnkCustomer.Text)
            rptStatement.SetParameterValue("CutOffDate", Format(dtpCutOffDate.Value, "dd/MMM/yyyy"))
            rptStatement.SetParameterValue("Currency", cSession.CurrencySymbol)
            Dim frmView As New frmReportViewer
            frmView.crvReport.ReportSource = rptStatement
            frmView.ShowDialog()
            frmView.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Picks the customer whose account to show (the dealer search hands it back).</summary>
    Private Sub lnkCustomer_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkCustomer.LinkClicked
        Dim frm As New frmDealerSearch
        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        LoadData()
    End Sub

    Private Sub dgvAccount_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvAccount.CurrentCellDirtyStateChanged
        If dgvAccount.IsCurrentCellDirty Then dgvAccount.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgvAccount_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAccount.CellValueChanged
        ' The tick is still an edit of the row until it is ended; the totals read the rows.
        If dgvAccount.DataSource IsNot Nothing Then BindingContext(dgvAccount.DataSource).EndCurrentEdit()
        CalculateTotals()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
