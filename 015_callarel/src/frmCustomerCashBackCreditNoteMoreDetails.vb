' Shows the details of one customer cash-back credit note: a grid of its transactions and three
' read-only summary boxes. The caller fills InvoiceID, CrediteNoteVal, UtiLizedAmt and
' CreditNoteRef before the form loads. The Load handler builds the grid columns, fetches rows from
' the web service for that invoice and dealer, binds them, and then copies the property values
' into the text boxes. Option Compare Text makes the string comparisons in FormLoaded ignore case.
Option Compare Text
Public Class frmCustomerCashBackCreditNoteMoreDetails
    ''' <summary>
    ''' Read only during Load, so it must be set before the form is shown. Left at 0, the service is
    ''' queried with invoice 0.
    ''' </summary>
    Private iInvoiceID As Integer = 0
    Public Property InvoiceID() As Integer
        Get
            Return iInvoiceID
        End Get
        Set(ByVal value As Integer)
            iInvoiceID = value
        End Set
    End Property
    Private dCrediteNoteVal As Decimal = 0
    Public Property CrediteNoteVal() As Decimal
        Get
            Return dCrediteNoteVal
        End Get
        Set(ByVal value As Decimal)
            dCrediteNoteVal = value
        End Set
    End Property
    Private dUtiLizedAmt As Decimal = 0
    Public Property UtiLizedAmt() As Decimal
        Get
            Return dUtiLizedAmt
        End Get
        Set(ByVal value As Decimal)
            dUtiLizedAmt = value
        End Set
    End Property
    Private sCreditNoteRef As String = ""
    Public Property CreditNoteRef() As String
        Get
            Return sCreditNoteRef
        End Get
        Set(ByVal value As String)
            sCreditNoteRef = value
        End Set
    End Property

    ''' <summary>
    ''' Must run before the DataSource is assigned. Otherwise the grid has no columns defined when
    ''' the table is bound.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(Me.dgvCreditNoteDetails)
            With Me.dgvCreditNoteDetails
                .AllowUserToAddRows = False
                ' With auto-generation off, only the five columns added below appear. Any other
                ' columns in the bound table stay hidden.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .ScrollBars = ScrollBars.Both
                .RowHeadersVisible = True
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                Me.dgvCreditNoteDetails.Columns.Add(mCommon.AddDataGridViewColumn("Ref", "Ref", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Me.dgvCreditNoteDetails.Columns.Add(mCommon.AddDataGridViewColumn("Date", "PaymentDate", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format prefixes the session currency symbol. With symbol "$", a value of
                ' 12.5 shows as "$12.50".
                Me.dgvCreditNoteDetails.Columns.Add(mCommon.AddDataGridViewColumn("Discount Amt.", "TransactionAmount", 85, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Me.dgvCreditNoteDetails.Columns.Add(mCommon.AddDataGridViewColumn("Utilized Amt.", "AllocatedAmount", 85, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Me.dgvCreditNoteDetails.Columns.Add(mCommon.AddDataGridViewColumn("ID", "ID", 125, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub frmCustomerCashBackCreditNoteMoreDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call CreateGridColumnStyle()
            ' The form sends the stored invoice ID and the session dealer code. If this call
            ' throws, the summary boxes below are never filled, and the error appears in a message
            ' box instead.
            Dim dsCreditNoteDetails As DataSet = Calritro.View.Common.Common.oWS.CustomerCashBackKitFundDetailList(iInvoiceID, Calritro.View.Common.cSession.DealerCode)
            ' A Nothing result or a DataSet with no tables leaves the grid empty, but the text
            ' boxes are still filled. Only the first table is ever bound.
            If Not dsCreditNoteDetails Is Nothing Then
                If dsCreditNoteDetails.Tables.Count > 0 Then
                    dgvCreditNoteDetails.DataSource = dsCreditNoteDetails.Tables(0)
                End If
            End If
            txtCreditNoteRef.Text = sCreditNoteRef
            ' Decimal.Round rounds halves to even by default, so 2.345 becomes 2.34. The format
            ' then adds thousands separators: 1234.5 displays as "1,234.50".
            txtCreditNoteVal.Text = Format(Decimal.Round(dCrediteNoteVal, 2), "#,##0.00")
            txtUtilizedAmt.Text = Format(Decimal.Round(dUtiLizedAmt, 2), "#,##0.00")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvCreditNoteDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCreditNoteDetails.CellContentClick
        Try
            Try
                ' A click on the column header row reports RowIndex -1, so the handler stops
                ' there.
                If e.RowIndex = -1 Then Exit Sub
                If Not dgvCreditNoteDetails Is Nothing Then
                    If Not dgvCreditNoteDetails.Rows.Count <= 0 Then
                    End If
                End If
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        Finally
            ' The Finally block resets the cursor whichever way the inner block exits, including
            ' the early Exit Sub.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True on the first form whose name matches, comparing without regard to case. It
    ''' checks forms owned by this form first, then forms owned by up to three ancestors on the
    ''' SalestarOwner chain. It returns False at the first missing ancestor.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each frm As Form In Me.OwnedForms()
            If FormName = frm.Name Then
                Return True
            End If
        Next
        If SalestarOwner Is Nothing Then Return False
        For Each frm As Form In SalestarOwner.OwnedForms()
            If FormName = frm.Name Then
                Return True
            End If
        Next
        ' The cast throws InvalidCastException if the owner is not a frmBase. That exception is
        ' not caught here.
        If DirectCast(SalestarOwner, frmBase).SalestarOwner Is Nothing Then Return False
        For Each frm As Form In DirectCast(SalestarOwner, frmBase).SalestarOwner.OwnedForms()
            If FormName = frm.Name Then
                Return True
            End If
        Next
        If DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner Is Nothing Then Return False
        For Each frm As Form In DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms()
            If FormName = frm.Name Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub lblCreditNoteVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCreditNoteVal.Click

    End Sub
End Class
