' A Windows form for counting cash by note and coin quantities, working in one of two modes chosen
' by ForBanking: a shift count whose data and totals belong to a frmShiftEnd owner, or a banking
' count whose data belongs to a frmBanking owner. On Load it takes its owner from SalestarOwner,
' styles both grids, fills the expected and counted totals, binds filtered views, and listens for
' ColumnChanged on the count table. Each quantity edit then recomputes the total and pushes it
' back to the owner. ForBanking must be set before Load, since it picks the owner, the tables and
' the Cancel behaviour.
Option Compare Text
Public Class frmShiftCash
    Inherits frmBase


    ''' <summary>
    ''' Assigned from SalestarOwner on Load in shift mode. ShiftID, SiteID, EmployeeID, Save and the
    ''' discrepancy dialog all go through it.
    ''' </summary>
    Public ofrmOwner As frmShiftEnd
    Public Const SHOW_ERROR As Boolean = True
    
    ''' <summary>
    ''' Separate views over the same count table, filtered on IsCoin and IsNote, so each grid shows
    ''' only its own denominations.
    ''' </summary>
    Private DVcoin As DataView
    Private DVnote As DataView
    Public ShiftDetailID As Integer

    ''' <summary>
    ''' Assigned from SalestarOwner on Load in banking mode. Its gdsCurrency is the dataset being
    ''' counted, and its txtBankCash receives each new total.
    ''' </summary>
    Public ofrmOwnerBank As frmBanking
    Private bForBanking As Boolean = False
    ''' <summary>
    ''' Banking mode only: the counted amount shown at load, and the value written back to the
    ''' owner's txtBankCash on Cancel.
    ''' </summary>
    Private dTotalCash As Decimal
    ''' <summary>
    ''' Banking mode only: shown in txtExpected at load.
    ''' </summary>
    Private dExpectedCash As Decimal

    Public Property ExpectedCash() As Decimal
        Get
            ExpectedCash = dExpectedCash
        End Get
        Set(ByVal Value As Decimal)
            dExpectedCash = Value
        End Set
    End Property
    Public Property TotalCash() As Decimal
        Get
            TotalCash = dTotalCash
        End Get
        Set(ByVal Value As Decimal)
            dTotalCash = Value
        End Set
    End Property
    Public Property ForBanking() As Boolean
        Get
            ForBanking = bForBanking
        End Get
        Set(ByVal Value As Boolean)
            bForBanking = Value
        End Set
    End Property
    ''' <summary>
    ''' Redirects to the owner's dataset for the current mode. The setter replaces the owner's
    ''' dataset, which is how Cancel restores the saved copy.
    ''' </summary>
    Public Property dsMain() As System.Data.DataSet
        Get
            If bForBanking Then
                dsMain = ofrmOwnerBank.gdsCurrency
            Else
                dsMain = ofrmOwner.dsMain
            End If

        End Get
        Set(ByVal Value As System.Data.DataSet)

            If bForBanking Then
                ofrmOwnerBank.gdsCurrency = Value
            Else
                ofrmOwner.dsMain = Value
            End If
        End Set
        
    End Property
    Public Property ShiftID() As Integer
        Get
            ShiftID = ofrmOwner.ShiftID
        End Get
        Set(ByVal Value As Integer)
            ofrmOwner.ShiftID = Value
        End Set
    End Property
    Public ReadOnly Property SiteID() As Integer
        Get
            SiteID = ofrmOwner.SiteID
        End Get
    End Property
    Public ReadOnly Property EmployeeID() As Integer
        Get
            EmployeeID = ofrmOwner.EmployeeID
        End Get
    End Property
    Private mdsTempCurrency As DataSet 'To save the original data for the Undo function
    Private dtCountTable As DataTable
    Private fCashCountedAmount As Decimal
    ''' <summary>
    ''' In shift mode, setting this also recomputes the discrepancy as expected minus counted. For
    ''' example, expected 500.00 and counted 480.50 give 19.50.
    ''' </summary>
    Private Property CashCountedAmount() As Decimal
        Get
            CashCountedAmount = fCashCountedAmount
        End Get
        Set(ByVal Value As Decimal)
            fCashCountedAmount = Value
            If Not bForBanking Then txtDiscrepancy.Amount = txtExpected.Amount - Value
        End Set
    End Property
    ''' <summary>
    ''' Returns True straight away when there is no discrepancy. Otherwise it shows the reason
    ''' dialog with the amount and returns True only if that dialog ends with OK. The dialog is
    ''' disposed in Finally even if ShowDialog throws.
    ''' </summary>
    Private Function DiscrepancyReasonHandled() As Boolean
        If Not Me.txtDiscrepancy.Amount = 0 Then
            Dim frmX As New frmShiftDiscrepancyReason(1, Me.txtDiscrepancy.Amount)
            Try
                frmX.SalestarOwner = ofrmOwner
                DiscrepancyReasonHandled = (frmX.ShowDialog() = System.Windows.Forms.DialogResult.OK)
            Catch ex As Exception
                Throw ex
            Finally
                frmX.Dispose()
            End Try
        Else
            DiscrepancyReasonHandled = True
        End If
    End Function
    ''' <summary>
    ''' Both grids get the same two columns, a read-only LabelName and an editable QuantityCounted,
    ''' mapped to the table that matches the mode.
    ''' </summary>
    Private Sub SetDataGridStyles()
        Dim ts As DataGridTableStyle
        Try
            ts = New DataGridTableStyle
            With Me.dgNotes
                .TableStyles.Clear()
                If (bForBanking) Then
                    GridStyling(dgNotes, "Notes", ts, "tblCurrencyDenomination")
                Else
                    GridStyling(dgNotes, "Notes", ts, "tblShiftCashDetail")
                End If
                With ts
                    .GridColumnStyles.Add(AddGridColumnStyle("Note", "LabelName", 55, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "#0", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Quantity", "QuantityCounted", 100, HorizontalAlignment.Right, False, GridColumnType.TextColumn, "", Nothing, False))
                End With
                .TableStyles.Add(ts)
            End With
        Catch ex As Exception
            Throw ex
        End Try
        Try
            ts = New DataGridTableStyle
            With Me.dgCoins
                .TableStyles.Clear()
                If (bForBanking) Then
                    GridStyling(dgCoins, "Coins", ts, "tblCurrencyDenomination")
                Else
                    GridStyling(dgCoins, "Coins", ts, "tblShiftCashDetail")
                End If

                With ts
                    .GridColumnStyles.Add(AddGridColumnStyle("Coin", "LabelName", 55, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "#0", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Quantity", "QuantityCounted", 100, HorizontalAlignment.Right, False, GridColumnType.TextColumn, "", Nothing, False))
                End With
                .TableStyles.Add(ts)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' In banking mode the totals come from the values the caller set. In shift mode ExpectedAmount
    ''' and CountedAmount are summed over the cash rows, PaymentMethodID=1, with DBNull treated as
    ''' 0. For example, rows expected 100 and 50 with counted 90 and null give expected 150, counted
    ''' 90 and discrepancy 60.
    ''' </summary>
    Private Sub BindMasterData(ByVal ds As DataSet)
        Dim dExpected As Decimal
        Dim dCounted As Decimal
        Dim drX As DataRow

        Dim dTotalExpected As Decimal = 0
        Dim dTotalCounted As Decimal = 0

        Try
            If (bForBanking) Then
                txtCashCountedAmount.Amount = dTotalCash
                txtExpected.Amount = dExpectedCash
                Me.txtDiscrepancy.Visible = False
                Me.lblDiscrepancy.Visible = False
            Else
                For Each drX In Me.dsMain.Tables("tblShiftDetail").Select("PaymentMethodID=1")
                    If IsDBNull(drX("ExpectedAmount")) Then dExpected = 0 Else dExpected = CDec(drX("ExpectedAmount"))
                    If IsDBNull(drX("CountedAmount")) Then dCounted = 0 Else dCounted = CDec(drX("CountedAmount"))
                    dTotalExpected += dExpected
                    dTotalCounted += dCounted
                Next
                ' Only the counted total is rounded to two places here. The discrepancy set at the
                ' end uses the unrounded sum and overwrites the value the setter computed.
                CashCountedAmount = Decimal.Round(dTotalCounted, 2)
                Me.ofrmOwner.CashCountedAmount = CashCountedAmount
                Me.txtCashCountedAmount.Amount = CashCountedAmount
                Me.txtExpected.Amount = dTotalExpected
                Me.txtDiscrepancy.Amount = dTotalExpected - dTotalCounted
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub BindDetailData(ByVal ds As DataSet)
        Try
            If (bForBanking) Then
                ' CreateDataView makes a new view, so the row filter does not change the table's
                ' DefaultView or the other grid's view.
                DVnote = ds.Tables("tblCurrencyDenomination").DefaultView.DataViewManager.CreateDataView(ds.Tables("tblCurrencyDenomination"))
            Else
                DVnote = ds.Tables("tblShiftCashDetail").DefaultView.DataViewManager.CreateDataView(ds.Tables("tblShiftCashDetail"))
            End If
            ' The grids may only edit quantities on existing denomination rows, not add or remove
            ' rows.
            DVnote.AllowNew = False
            DVnote.AllowDelete = False
            DVnote.RowFilter = "IsNote"
            dgNotes.DataSource = DVnote

            If (bForBanking) Then
                DVcoin = ds.Tables("tblCurrencyDenomination").DefaultView.DataViewManager.CreateDataView(ds.Tables("tblCurrencyDenomination"))
            Else
                DVcoin = ds.Tables("tblShiftCashDetail").DefaultView.DataViewManager.CreateDataView(ds.Tables("tblShiftCashDetail"))
            End If
            DVcoin.AllowNew = False
            DVcoin.AllowDelete = False
            DVcoin.RowFilter = "IsCoin"
            dgCoins.DataSource = DVcoin

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the total from every row rather than adjusting it by the edited row. Each row with
    ''' a positive quantity adds quantity times DenominationValue, rounded to two places. For
    ''' example, 3 coins of 0.05 add 0.15. Null, zero and negative quantities are skipped.
    ''' </summary>
    Private Sub CalculateTotal(ByRef ds As DataSet)
        Dim dTotal As Decimal
        Dim iQTY As Integer

        Dim dAmt As Decimal
        Dim drX As DataRow

        Dim dt As DataTable
        If bForBanking Then
            dt = ds.Tables("tblCurrencyDenomination")
        Else
            dt = ds.Tables("tblShiftCashDetail")
        End If

        dTotal = 0
        Try
            For Each drX In dt.Rows
                If IsDBNull(drX("QuantityCounted")) Then iQTY = 0 Else iQTY = CInt(drX("QuantityCounted"))
                If (iQTY > 0) Then
                    If IsDBNull(drX("DenominationValue")) Then dAmt = 0 Else dAmt = CDec(drX("DenominationValue"))
                    dTotal += Decimal.Round(iQTY * dAmt, 2)
                End If

            Next

            ' Keeps the field, the textbox and the owner in step after each recount.
            CashCountedAmount = dTotal
            txtCashCountedAmount.Amount = CashCountedAmount
            If bForBanking Then

                ofrmOwnerBank.txtBankCash.Text = CashCountedAmount
            Else
                ofrmOwner.CashCountedAmount = CashCountedAmount
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Raised for every column change on the count table, but only a QuantityCounted change
    ''' triggers a recount.
    ''' </summary>
    Public Sub ShiftCash_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "QuantityCounted" Then
            CalculateTotal(dsMain)
        End If
    End Sub
    Public Sub ShiftCash_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
    End Sub
    Public Sub ShiftCash_RowChanging(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
    End Sub
    ''' <summary>
    ''' The owner has to be assigned first, because dsMain reads through it. The ColumnChanged
    ''' handler is attached only after the initial bind.
    ''' </summary>
    Private Sub frmShiftCash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bForBanking Then
            ofrmOwnerBank = SalestarOwner
        Else
            ofrmOwner = SalestarOwner
        End If

        SetDataGridStyles()
        BindMasterData(dsMain)
        BindDetailData(dsMain)
        If bForBanking Then
            dtCountTable = dsMain.Tables("tblCurrencyDenomination")
            AddHandler dtCountTable.ColumnChanged, AddressOf ShiftCash_ColumnChanged
            ' A deep copy of the banking dataset taken before any edits, so Cancel can put it
            ' back.
            mdsTempCurrency = dsMain.Copy()
        Else
            dtCountTable = dsMain.Tables("tblShiftCashDetail")
            AddHandler dtCountTable.ColumnChanged, AddressOf ShiftCash_ColumnChanged
        End If

    End Sub

    ''' <summary>
    ''' Detaches from the owner's table so later edits there no longer call into this closed form.
    ''' </summary>
    Private Sub frmShiftCash_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not dtCountTable Is Nothing Then
            RemoveHandler dtCountTable.ColumnChanged, AddressOf ShiftCash_ColumnChanged
            dtCountTable = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Saves through the shift owner and rebinds the totals and views only when the save reports
    ''' success.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ofrmOwner.Save(dsMain, False) Then
            BindMasterData(dsMain)
            BindDetailData(dsMain)
        End If
    End Sub

    ''' <summary>
    ''' A counted amount typed by hand replaces the computed total and is pushed to the owner the
    ''' same way CalculateTotal does.
    ''' </summary>
    Private Sub txtCashCountedAmount_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashCountedAmount.Validated
        CashCountedAmount = txtCashCountedAmount.Amount
        If bForBanking Then

            ofrmOwnerBank.txtBankCash.Text = CashCountedAmount
        Else
            ofrmOwner.CashCountedAmount = CashCountedAmount
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' If the discrepancy reason is not accepted, DialogResult stays unset and the form stays
        ' open.
        If (Me.DiscrepancyReasonHandled()) Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Banking mode puts back the copy taken at load and restores the owner's bank cash text.
        ' Shift mode closes without reverting edits.
        If (bForBanking) Then
            dsMain = mdsTempCurrency
            ofrmOwnerBank.txtBankCash.Text = dTotalCash
        End If

        Me.Close()
    End Sub
End Class
