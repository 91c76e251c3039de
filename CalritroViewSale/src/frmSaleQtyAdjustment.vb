' Shows a sale order's detail lines in a grid with a tick column, lets the user pick lines whose
' quantity the presenter adjusts or resets, and shows the order totals against the amount
' available to spend. The form implements the view interface: the presenter reads and writes its
' properties, and each money setter also repaints a label. SaleData supplies the order tables,
' which InitializeData copies into SaleOrderDetailCopy, the table bound to the grid. For
' foreign-currency dealers, two radio buttons carry CurrencyDetails values in their Tag, and
' ConvertTOForeignCurrency multiplies each line by the customer rate and swaps which set of grid
' columns is visible. On load the steps run in this order: column setup, data copy and binding,
' currency details, conversion, presenter totals, then the over-budget colour; later ticks,
' currency switches and rate edits repeat the total step and, where the customer currency applies,
' the conversion.
Imports Calritro.View.SaleView
Imports Calritro.View.Presenter.Sale
Imports Calritro.View.Common
Public Class frmSaleQtyAdjustment
    Inherits Common.frmBase
    Implements ISaleQtyAdjustmentView

#Region "Interface exposed properties"

    ''' <summary>
    ''' Backing field for the lazily created presenter; it stays Nothing until Presenter is first
    ''' read.
    ''' </summary>
    Private objPresenter As SaleQtyAdjustmentPresenter = Nothing

    ''' <summary>
    ''' Creates the presenter on first access, passing this form as its view, so every later read
    ''' returns the same instance; the setter lets a different presenter be injected before first
    ''' use.
    ''' </summary>
    Private Property Presenter() As SaleQtyAdjustmentPresenter
        Get
            If objPresenter Is Nothing Then objPresenter = New SaleQtyAdjustmentPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal value As SaleQtyAdjustmentPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

#Region "ISaleQtyAdjustmentView Members"

    ''' <summary>
    ''' Base-currency amounts; their setters round to two places and write the matching label, so
    ''' assigning one also repaints the display.
    ''' </summary>
    Private mAvailableToSpend As Decimal
    Private mDeliveryCharge As Decimal
    Private mDiscount As Decimal
    Private mSubTotal As Decimal
    Private mTax As Decimal
    Private mTotal As Decimal
    Private mMinimumMargin As Decimal
    Private mSaleData As DataSet
    Private mReverseVATStatus As Integer
    Private mForeignDealer As Boolean

    ''' <summary>
    ''' Customer currency details as supplied to the view; SetCurrencyDetails copies them into the
    ''' customer radio button's Tag, and the conversion code reads the Tag rather than these fields.
    ''' </summary>
    Private mCurrencySymbol As String
    Private mExchangeRate As Decimal
    Private mCurrencyID As Integer
    Private mCurrencyName As String
    Private mCurrencyEffectiveDate As Date

    ''' <summary>
    ''' Foreign-currency counterparts of the amounts above; they write to the same labels, so
    ''' whichever setter ran last decides what a label shows.
    ''' </summary>
    Private mAvailableToSpendInFC As Decimal
    Private mDeliveryChargeInFC As Decimal
    Private mDiscountInFC As Decimal
    Private mSubTotalInFC As Decimal
    Private mTaxInFC As Decimal
    Private mTotalInFC As Decimal

    ''' <summary>
    ''' SaleOrderDetailCopy is the table behind the grid, rebuilt by each InitializeData call;
    ''' mDeliveryTax holds the tax summed over the lines kept out of it.
    ''' </summary>
    Private mSaleOrderDetailCopy As DataTable
    Private mSaleOrderDetailTemp As DataTable
    Private mDRCustomer As DataRow
    Private mIsExcludeVAT As Boolean
    Private mVATRule As Boolean
    Private mdtProduct As DataTable
    Private mDeliveryTax As Decimal

    Private mIsEditSaleOrderRegardless As Boolean
    Private mIsQtyAdjusted As Boolean

    ''' <summary>
    ''' IsEditCurrencyAllowed is read in Initialize to decide whether the rate edit button is
    ''' enabled.
    ''' </summary>
    Private mIsEditCurrencyAllowed As Boolean
    ''' <summary>
    ''' Record of the last SetExchangeRate call: the flag, the effective date passed (the 1/1/1800
    ''' default when none was given) and the rate.
    ''' </summary>
    Private mIsExchangeRateChanged As Boolean
    Private mExchangeRateChangeDate As Date
    Private mExchangeRateChangeValue As Decimal

    Public Property IsEditCurrencyAllowed() As Boolean Implements ISaleQtyAdjustmentView.IsEditCurrencyAllowed
        Get
            Return mIsEditCurrencyAllowed
        End Get
        Set(ByVal value As Boolean)
            mIsEditCurrencyAllowed = value
        End Set
    End Property

    Public Property IsEditSaleOrderRegardless() As Boolean Implements ISaleQtyAdjustmentView.IsEditSaleOrderRegardless
        Get
            Return mIsEditSaleOrderRegardless
        End Get
        Set(ByVal value As Boolean)
            mIsEditSaleOrderRegardless = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only property that replaces the customer rate. When EffectiveDate keeps its 1/1/1800
    ''' default, the effective date already in the customer Tag is kept; otherwise the passed date
    ''' is used. The ID, symbol and name are always copied from the current Tag, so
    ''' SetCurrencyDetails must already have filled it.
    ''' </summary>
    Public WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As Date = #1/1/1800#) As Decimal Implements ISaleQtyAdjustmentView.SetExchangeRate
        Set(ByVal value As Decimal)
            Dim dCurrencyCustomer As New CurrencyDetails
            If EffectiveDate = #1/1/1800# Then
                With dCurrencyCustomer
                    .ID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                    .ExchangeRate = value
                    .EffectiveDate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate
                    .Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                    .Name = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
                End With
            Else
                With dCurrencyCustomer
                    .ID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                    .ExchangeRate = value
                    .EffectiveDate = EffectiveDate
                    .Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                    .Name = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
                End With
            End If
            Me.ExchangeRate = value
            Me.rdoCurrecyCustomer.Tag = Nothing
            ' CurrencyDetails is a structure, so the Tag holds a boxed copy; replacing the whole
            ' value is how the Tag is updated, because a field changed on an unboxed copy would
            ' not reach it.
            Me.rdoCurrecyCustomer.Tag = dCurrencyCustomer

            ' Label reads as "1 <base symbol> = <rate> <customer symbol>". The #.###0 pattern
            ' always prints four decimals, so a rate of 1.25 shows as 1.2500, and the date is
            ' shown as dd/MMM/yyyy.
            lblCurrencyMsg.Text = mCommon.TranslateText("Exchange rate", "") & ": 1 " & Calritro.View.Common.cSession.CurrencySymbol & " = " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & mCommon.TranslateText("Effective Date", "") & ": " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"

            Me.rdoCurrecyBase.Text = "(" & Calritro.View.Common.cSession.CurrencySymbol & ") " & Calritro.View.Common.cSession.CurrencyName
            Me.rdoCurrecyCustomer.Text = "(" & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            ' Selects the customer currency so that the following conversion takes its foreign
            ' branch, then recomputes totals for the new rate.
            Me.rdoCurrecyCustomer.Checked = True
            ConvertTOForeignCurrency()
            Presenter.OnCalculateTotal()
            ' Change flags are set only after the conversion and totals succeed, so an exception
            ' above leaves them at their old values.
            IsExchangeRateChanged = True
            ExchangeRateChangeDate = EffectiveDate
            ExchangeRateChangeValue = value
        End Set
    End Property

    ''' <summary>
    ''' Sum of TotalTax times Quantity over the lines InitializeData folds into the delivery figure;
    ''' unlike the other amounts, it has no label.
    ''' </summary>
    Public Property DeliveryTax() As Decimal Implements ISaleQtyAdjustmentView.DeliveryTax
        Get
            Return mDeliveryTax
        End Get
        Set(ByVal value As Decimal)
            mDeliveryTax = value
        End Set
    End Property

    ''' <summary>
    ''' Setter rounds with Math.Round's default to-even rule before formatting with the session
    ''' symbol, so 12.345 is shown as the symbol followed by 12.34.
    ''' </summary>
    Public Property AvailableToSpend() As Decimal Implements ISaleQtyAdjustmentView.AvailableToSpend
        Get
            Return mAvailableToSpend
        End Get
        Set(ByVal value As Decimal)
            mAvailableToSpend = value
            lblAvailableToSpend.Text = Format(Math.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    ''' <summary>
    ''' Set by InitializeData from the lines it keeps out of the grid, and re-rounded by
    ''' ConvertTOForeignCurrency when the base currency is shown.
    ''' </summary>
    Public Property DeliveryCharge() As Decimal Implements ISaleQtyAdjustmentView.DeliveryCharge
        Get
            Return mDeliveryCharge
        End Get
        Set(ByVal value As Decimal)
            mDeliveryCharge = value
            lblDelivery.Text = Format(Math.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property Discount() As Decimal Implements ISaleQtyAdjustmentView.Discount
        Get
            Return mDiscount
        End Get
        Set(ByVal value As Decimal)
            mDiscount = value
            lblDiscount.Text = Format(Math.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    ''' <summary>
    ''' Order data supplied from outside: InitializeData reads its tblSaleOrderDetail table and
    ''' SetCurrencyDetails reads the first row of tblSaleOrder.
    ''' </summary>
    Public Property SaleData() As DataSet Implements ISaleQtyAdjustmentView.SaleData
        Get
            Return mSaleData
        End Get
        Set(ByVal value As DataSet)
            mSaleData = value
        End Set
    End Property

    Public Property SubTotal() As Decimal Implements ISaleQtyAdjustmentView.SubTotal
        Get
            Return mSubTotal
        End Get
        Set(ByVal value As Decimal)
            mSubTotal = value
            lblSubTotal.Text = Format(Math.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property Tax() As Decimal Implements ISaleQtyAdjustmentView.Tax
        Get
            Return mTax
        End Get
        Set(ByVal value As Decimal)
            mTax = value
            lblVAT.Text = Format(Math.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    ''' <summary>
    ''' Compared with AvailableToSpend both when a ticked line asks for an adjustment and when
    ''' RefreshIndicator colours this label.
    ''' </summary>
    Public Property Total() As Decimal Implements ISaleQtyAdjustmentView.Total
        Get
            Return mTotal
        End Get
        Set(ByVal value As Decimal)
            mTotal = value
            lblTotal.Text = Format(Math.Round(value, 2), cSession.CurrencySymbol & "#0.00")
        End Set
    End Property

    Public Property ReverseVATStatus() As Integer Implements ISaleQtyAdjustmentView.ReverseVATStatus
        Get
            Return mReverseVATStatus
        End Get
        Set(ByVal value As Integer)
            mReverseVATStatus = value
        End Set
    End Property

    ''' <summary>
    ''' SetCurrencyDetails reads this row's CurrencyID column, so for a foreign-currency dealer it
    ''' must be set before the form loads.
    ''' </summary>
    Public Property DRCustomer() As DataRow Implements ISaleQtyAdjustmentView.DRCustomer
        Get
            Return mDRCustomer
        End Get
        Set(ByVal value As DataRow)
            mDRCustomer = value
        End Set
    End Property

    Public Property IsExcludeVAT() As Boolean Implements ISaleQtyAdjustmentView.IsExcludeVAT
        Get
            Return mIsExcludeVAT
        End Get
        Set(ByVal value As Boolean)
            mIsExcludeVAT = value
        End Set
    End Property

    Public Property VATRule() As Boolean Implements ISaleQtyAdjustmentView.VATRule
        Get
            Return mVATRule
        End Get
        Set(ByVal value As Boolean)
            mVATRule = value
        End Set
    End Property

    Public Property DTProduct() As DataTable Implements ISaleQtyAdjustmentView.DTProduct
        Get
            Return mdtProduct
        End Get
        Set(ByVal value As DataTable)
            mdtProduct = value
        End Set
    End Property

    Public Property MinimumMargin() As Decimal Implements ISaleQtyAdjustmentView.MinimumMargin
        Get
            Return mMinimumMargin
        End Get
        Set(ByVal value As Decimal)
            mMinimumMargin = value
        End Set
    End Property

    Public Property SaleOrderDetailCopy() As DataTable Implements ISaleQtyAdjustmentView.SaleOrderDetailCopy
        Get
            Return mSaleOrderDetailCopy
        End Get
        Set(ByVal value As DataTable)
            mSaleOrderDetailCopy = value
        End Set
    End Property

    ''' <summary>
    ''' Decides on load whether the currency group is shown and currency details are built, and
    ''' gates the conversion after a grid tick.
    ''' </summary>
    Public Property IsForeignCurrencyDealer() As Boolean Implements ISaleQtyAdjustmentView.IsForeignCurrencyDealer
        Get
            Return mForeignDealer
        End Get
        Set(ByVal value As Boolean)
            mForeignDealer = value
        End Set
    End Property

    Public Property CurrencyID() As Integer Implements ISaleQtyAdjustmentView.CurrencyID
        Get
            Return mCurrencyID
        End Get
        Set(ByVal value As Integer)
            mCurrencyID = value
        End Set
    End Property

    Public Property CurrencySymbol() As String Implements ISaleQtyAdjustmentView.CurrencySymbol
        Get
            Return mCurrencySymbol
        End Get
        Set(ByVal value As String)
            mCurrencySymbol = value
        End Set
    End Property

    ''' <summary>
    ''' A value above zero here takes precedence over the rate stored on the order when
    ''' SetCurrencyDetails builds the customer Tag; SetExchangeRate overwrites it.
    ''' </summary>
    Public Property ExchangeRate() As Decimal Implements ISaleQtyAdjustmentView.ExchangeRate
        Get
            Return mExchangeRate
        End Get
        Set(ByVal value As Decimal)
            mExchangeRate = value
        End Set
    End Property

    Public Property CurrencyEffectiveDate() As Date Implements ISaleQtyAdjustmentView.CurrencyEffectiveDate
        Get
            Return mCurrencyEffectiveDate
        End Get
        Set(ByVal value As Date)
            mCurrencyEffectiveDate = value
        End Set
    End Property

    Public Property CurrencyName() As String Implements ISaleQtyAdjustmentView.CurrencyName
        Get
            Return mCurrencyName
        End Get
        Set(ByVal value As String)
            mCurrencyName = value
        End Set
    End Property

    ''' <summary>
    ''' Foreign setters format with this view's CurrencySymbol followed by a space, while the base
    ''' setters use the session symbol with no space; for example, 120 shows as the symbol, a space,
    ''' then 120.00.
    ''' </summary>
    Public Property AvailableToSpendInFC() As Decimal Implements ISaleQtyAdjustmentView.AvailableToSpendInFC
        Get
            Return mAvailableToSpendInFC
        End Get
        Set(ByVal value As Decimal)
            mAvailableToSpendInFC = value
            lblAvailableToSpend.Text = Format(Math.Round(value, 2), CurrencySymbol & " #0.00")
        End Set
    End Property

    Public Property DeliveryChargeInFC() As Decimal Implements ISaleQtyAdjustmentView.DeliveryChargeInFC
        Get
            Return mDeliveryChargeInFC
        End Get
        Set(ByVal value As Decimal)
            mDeliveryChargeInFC = value
            lblDelivery.Text = Format(Math.Round(value, 2), CurrencySymbol & " #0.00")
        End Set
    End Property

    Public Property DiscountInFC() As Decimal Implements ISaleQtyAdjustmentView.DiscountInFC
        Get
            Return mDiscountInFC
        End Get
        Set(ByVal value As Decimal)
            mDiscountInFC = value
            lblDiscount.Text = Format(Math.Round(value, 2), CurrencySymbol & " #0.00")
        End Set
    End Property

    Public Property SubTotalInFC() As Decimal Implements ISaleQtyAdjustmentView.SubTotalInFC
        Get
            Return mSubTotalInFC
        End Get
        Set(ByVal value As Decimal)
            mSubTotalInFC = value
            lblSubTotal.Text = Format(Math.Round(value, 2), CurrencySymbol & " #0.00")
        End Set
    End Property

    Public Property TaxInFC() As Decimal Implements ISaleQtyAdjustmentView.TaxInFC
        Get
            Return mTaxInFC
        End Get
        Set(ByVal value As Decimal)
            mTaxInFC = value
            lblVAT.Text = Format(Math.Round(value, 2), CurrencySymbol & " #0.00")
        End Set
    End Property

    Public Property TotalInFC() As Decimal Implements ISaleQtyAdjustmentView.TotalInFC
        Get
            Return mTotalInFC
        End Get
        Set(ByVal value As Decimal)
            mTotalInFC = value
            lblTotal.Text = Format(Math.Round(value, 2), CurrencySymbol & " #0.00")
        End Set
    End Property

    ''' <summary>
    ''' Reports whether the customer currency radio button is checked, so the state lives in the
    ''' control, not in a field.
    ''' </summary>
    Public Property IsForeignCurrencySelected() As Boolean Implements ISaleQtyAdjustmentView.IsForeignCurrencySelected
        Get
            Return rdoCurrecyCustomer.Checked
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Property IsQtyAdjusted() As Boolean Implements ISaleQtyAdjustmentView.IsQtyAdjusted
        Get
            Return mIsQtyAdjusted
        End Get
        Set(ByVal value As Boolean)
            mIsQtyAdjusted = value
        End Set
    End Property

    Public Property SaleOrderDetailsTemp() As DataTable Implements ISaleQtyAdjustmentView.SaleOrderDetailsTemp
        Get
            Return mSaleOrderDetailTemp
        End Get
        Set(ByVal value As DataTable)
            mSaleOrderDetailTemp = value
        End Set
    End Property

    Public Property ExchangeRateChangeDate() As Date Implements ISaleQtyAdjustmentView.ExchangeRateChangeDate
        Get
            Return mExchangeRateChangeDate
        End Get
        Set(ByVal value As Date)
            mExchangeRateChangeDate = value
        End Set
    End Property

    Public Property ExchangeRateChangeValue() As Decimal Implements ISaleQtyAdjustmentView.ExchangeRateChangeValue
        Get
            Return mExchangeRateChangeValue
        End Get
        Set(ByVal value As Decimal)
            mExchangeRateChangeValue = value
        End Set
    End Property

    Public Property IsExchangeRateChanged() As Boolean Implements ISaleQtyAdjustmentView.IsExchangeRateChanged
        Get
            Return mIsExchangeRateChanged
        End Get
        Set(ByVal value As Boolean)
            mIsExchangeRateChanged = value
        End Set
    End Property

#End Region


#Region "Methods exposed to presenter"

    ''' <summary>
    ''' ShowDialog blocks until the form closes, while Show returns at once; in both cases the Load
    ''' event runs Initialize. The integer is assigned straight to StartPosition.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Int32 = 1) Implements Calritro.View.SaleView.ISaleQtyAdjustmentView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition
            If showDialog = True Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Applies a quantity adjustment for one product without the user ticking a row. The working
    ''' copy and delivery figures are rebuilt first, then totals are computed, and only then does
    ''' the presenter adjust that product and execute the pending adjustments. This path neither
    ''' shows nor binds the form.
    ''' </summary>
    Public Sub AdjustQtyAndApply(ByVal iProductID As Integer, ByVal dSellingPrice As Decimal, ByVal bIsConnectable As Integer, ByVal iDispQty As Integer, ByVal iCanQty As Integer) Implements Calritro.View.SaleView.ISaleQtyAdjustmentView.AdjustQtyAndApply
        Try
            InitializeData()
            Presenter.OnCalculateTotal()
            Presenter.OnAdjustQty(iProductID, dSellingPrice, bIsConnectable, iDispQty, iCanQty)
            Presenter.OnExecuteQtyAdjustments()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region


#Region "Form control events"

    ''' <summary>
    ''' Load handler: any failure in Initialize is shown in a message box and the form stays open,
    ''' instead of the exception escaping.
    ''' </summary>
    Private Sub frmSaleConfirmationDialog_Load(ByVal sender As Object, _
                                               ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Initialize()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' ShowSaleExchangeRateEdit only returns True here, and a derived form can override it; the
    ''' result is not used by this handler.
    ''' </summary>
    Private Sub btnCurrencyEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCurrencyEdit.Click
        Try
            ShowSaleExchangeRateEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to btnCancel: closes without asking the presenter to execute adjustments.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Executes the adjustments before closing; if the presenter throws, Close is skipped and the
    ''' form stays open showing the error.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Try
            Presenter.OnExecuteQtyAdjustments()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks go to DgvCellContentClick; any exception it rethrows ends here as a message box.
    ''' </summary>
    Private Sub dgvSaleOrderDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSaleOrderDetail.CellContentClick
        Try
            DgvCellContentClick(e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Double clicks are routed to the same handler, so the second click of a double click is also
    ''' handled as a toggle.
    ''' </summary>
    Private Sub dgvSaleOrderDetail_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSaleOrderDetail.CellContentDoubleClick
        Try
            DgvCellContentClick(e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fires both when the base button becomes checked and when it becomes unchecked, so one
    ''' handler swaps the two background images and then reconverts and recomputes totals for
    ''' whichever currency is now selected. The two resource names differ in underscore versus
    ''' hyphen and must match the resources exactly.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCurrecyBase.CheckedChanged
        Try
            If rdoCurrecyBase.Checked = True Then
                SetButtonBackground(rdoCurrecyBase, "ss_inner_button_over")
                SetButtonBackground(rdoCurrecyCustomer, "ss_inner-button-click")
            Else
                SetButtonBackground(rdoCurrecyCustomer, "ss_inner_button_over")
                SetButtonBackground(rdoCurrecyBase, "ss_inner-button-click")
            End If
            ConvertTOForeignCurrency()
            Presenter.OnCalculateTotal()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region "Form methods"

    ''' <summary>
    ''' Returns True with no other action here; derived forms may override it.
    ''' </summary>
    Protected Overridable Function ShowSaleExchangeRateEdit() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Copies the resource image into a new Bitmap, and the Using block disposes the resource
    ''' image. The previous background is captured before the assignment and disposed only after it,
    ''' so the control never holds a disposed image. A name with no matching image yields Nothing,
    ''' and the Bitmap copy then fails.
    ''' </summary>
    Private Sub SetButtonBackground(ByVal ctl As Control, ByVal sResourceName As String)
        Dim imgOld As System.Drawing.Image = ctl.BackgroundImage
        Using imgResource As System.Drawing.Image = CType(My.Resources.ResourceManager.GetObject(sResourceName), System.Drawing.Image)
            ctl.BackgroundImage = New System.Drawing.Bitmap(imgResource)
        End Using
        If imgOld IsNot Nothing Then imgOld.Dispose()
    End Sub

    ''' <summary>
    ''' Acts only on clicks in the bSelect tick column; header clicks have RowIndex -1 and are
    ''' skipped. EditingCellFormattedValue is read because the cell's Value is not yet committed
    ''' when the content-click event fires, so it gives the state the click just produced.
    ''' </summary>
    Private Sub DgvCellContentClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            Dim sColumnName As String = dgvSaleOrderDetail.Columns(e.ColumnIndex).Name
            If (e.RowIndex > -1) AndAlso sColumnName = "bSelect" Then
                Dim chkCell As DataGridViewCheckBoxCell = DirectCast(dgvSaleOrderDetail.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell)
                If chkCell Is Nothing = False Then
                    Dim bIsChecked As Boolean = chkCell.EditingCellFormattedValue
                    ' Product data is read from the current item of the grid's binding rather than
                    ' by e.RowIndex; the DataSource is the sorted DefaultView, so that item is a
                    ' DataRowView.
                    Dim bm As CurrencyManager = DirectCast(BindingContext(dgvSaleOrderDetail.DataSource), CurrencyManager)
                    Dim iProductID As Integer = CInt(DirectCast(bm.Current, DataRowView)("ProductID"))
                    Dim dSellingPrice As Decimal = CDec(DirectCast(bm.Current, DataRowView)("SellingPrice"))
                    Dim bIsConnectable As Integer = CInt(DirectCast(bm.Current, DataRowView)("bIsConnectable"))
                    Dim iDispQty As Integer = CInt(DirectCast(bm.Current, DataRowView)("DispatchedQty"))
                    Dim iCanQty As Integer = CInt(DirectCast(bm.Current, DataRowView)("canceledQty"))


                    ' Ticking asks for an adjustment only while AvailableToSpend is below Total,
                    ' both in base currency. For example, 100 available against a total of 120
                    ' adjusts, while 150 available leaves the line alone. Unticking always resets
                    ' the line's quantity.
                    If bIsChecked = True Then
                        If AvailableToSpend < Total Then
                            Presenter.OnAdjustQty(iProductID, dSellingPrice, bIsConnectable, iDispQty, iCanQty)
                        End If
                    Else
                        Presenter.OnResetQty(iProductID, dSellingPrice, bIsConnectable)
                    End If

                    ' Totals are recomputed after either branch, so a tick that causes no
                    ' adjustment still refreshes the labels.
                    Presenter.OnCalculateTotal()
                End If

                ' Reconverts only when the customer currency is shown, so the Exchange columns and
                ' foreign labels are rewritten from the current line values before the total label
                ' is recoloured.
                If Me.IsForeignCurrencyDealer = True AndAlso Me.rdoCurrecyCustomer.Checked = True Then
                    Me.ConvertTOForeignCurrency()
                End If
                RefreshIndicator()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds SaleOrderDetailCopy from scratch. Clone takes the schema only, and each detail row
    ''' is either imported into the copy or, for ProductTypeID 15, added to the delivery sums
    ''' instead. For example, one such row with SellingPrice 5, TotalTax 1 and Quantity 2 gives
    ''' DeliveryCharge 10 and DeliveryTax 2 and does not appear in the grid. With no such rows, both
    ''' are set to zero.
    ''' </summary>
    Private Sub InitializeData()
        Try
            Dim dCharge As Decimal = 0
            Dim dTaxCharge As Decimal = 0

            SaleOrderDetailCopy = SaleData.Tables("tblSaleOrderDetail").Clone
            ' Select with no filter returns the current rows of the source table, so rows marked
            ' deleted are not copied.
            Dim dr() As DataRow = SaleData.Tables("tblSaleOrderDetail").Select

            For Each x As DataRow In dr
                If x("ProductTypeID") = 15 Then
                    dCharge += x("SellingPrice") * x("Quantity")
                    dTaxCharge += x("TotalTax") * x("Quantity")
                Else
                    ' ImportRow adds a new row holding the source row's values and state, so edits
                    ' made through the grid change the copy, not SaleData.
                    SaleOrderDetailCopy.ImportRow(x)
                End If
            Next


            ' The bSelect column backs the grid's tick column; it is added after the import, so
            ' each copied row starts with no value in it.
            SaleOrderDetailCopy.Columns.Add("bSelect")

            ' Assigning through the property also refreshes the delivery label.
            DeliveryCharge = dCharge
            DeliveryTax = dTaxCharge

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Load-time setup. Columns are created before the data is bound because AutoGenerateColumns is
    ''' off. SetCurrencyDetails must run before ConvertTOForeignCurrency, because the conversion
    ''' reads the customer Tag it fills.
    ''' </summary>
    Private Sub Initialize()
        Try

            ' Labels are first written with this view's CurrencySymbol; the later conversion and
            ' total calculation may overwrite them.
            lblAvailableToSpend.Text = Format(Math.Round(mAvailableToSpend, 2), CurrencySymbol & "#0.00")
            lblDiscount.Text = Format(Math.Round(mDiscount, 2), CurrencySymbol & "#0.00")

            mCommon.GridStyling(dgvSaleOrderDetail)
            CreateGridColumnStyle()

            InitializeData()
            ' Grid rows are ordered by SaleOrderDetailID through the default view, whatever their
            ' order in the source table.
            Me.SaleOrderDetailCopy.DefaultView.Sort = "SaleOrderDetailID"
            Me.dgvSaleOrderDetail.DataSource = SaleOrderDetailCopy.DefaultView

            If IsForeignCurrencyDealer = True Then
                Me.grCurrency.Visible = True
                SetCurrencyDetails()
                ConvertTOForeignCurrency()

            Else
                Me.grCurrency.Visible = False
            End If
            ' Totals are computed after any conversion, and the total label is then coloured from
            ' them.
            Presenter.OnCalculateTotal()
            RefreshIndicator()

            btnCurrencyEdit.Enabled = Me.IsEditCurrencyAllowed
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the grid columns. Base money columns use the session symbol, and the
    ''' Exchange columns use this view's CurrencySymbol. The two GP columns exist only with the
    ''' cSPViewGP permission, which is why each later GP lookup repeats the same check. Errors are
    ''' shown in a message box and not rethrown, so loading continues.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True, Optional ByVal IsCanceled As Boolean = False)
        Try
            With dgvSaleOrderDetail
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .MultiSelect = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = True
                .RowHeadersWidth = 22
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                With .Columns
                    .Clear()
                    ' The tick column binds to the bSelect column that InitializeData adds, and
                    ' DgvCellContentClick recognises clicks by this column name.
                    .Add(mCommon.AddDataGridViewColumn("", "bSelect", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.eCheckBoxColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Code", "ProductCode", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.eTextBoxColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Description", "ProductName", 245, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.eTextBoxColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Order Qty", "Quantity", 70, DataGridViewContentAlignment.TopCenter, True, mCommon.GridColumnType.eTextBoxColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Available Qty", "AvailableQty", 70, DataGridViewContentAlignment.TopCenter, True, mCommon.GridColumnType.eTextBoxColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Discount", "DiscountAmount", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn(mCommon.sVATText, "TotalTax", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Total", "Total", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                    ' Exchange columns start with this view's CurrencySymbol in their format; the
                    ' customer branch below replaces it with the Tag's symbol.
                    .Add(mCommon.AddDataGridViewColumn("Selling Price", "ExchangeSellingPrice", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, Me.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Discount", "ExchangeDiscountAmount", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, Me.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn(mCommon.sVATText, "ExchangeTotalTax", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, Me.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Total", "ExchangeTotal", 70, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.eTextBoxColumn, Me.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                    If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                        .Add(mCommon.AddDataGridViewColumn("GP ", "AchievedGP", 70, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.eTextBoxColumn, "0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                        .Add(mCommon.AddDataGridViewColumn("GP ", "ExchangeAchievedGP", 70, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.eTextBoxColumn, "0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                    End If

                    ' For foreign-currency dealers, the visible set is chosen here from the radio
                    ' buttons, in the same way ConvertTOForeignCurrency does later; the customer
                    ' branch reads its symbol from rdoCurrecyCustomer.Tag.
                    If Me.IsForeignCurrencyDealer = True Then
                        If Me.rdoCurrecyBase.Checked = True Then
                            dgvSaleOrderDetail.Columns.Item("ExchangeTotal").Visible = False
                            dgvSaleOrderDetail.Columns.Item("ExchangeSellingPrice").Visible = False
                            dgvSaleOrderDetail.Columns.Item("ExchangeDiscountAmount").Visible = False
                            dgvSaleOrderDetail.Columns.Item("ExchangeTotalTax").Visible = False
                            If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                                dgvSaleOrderDetail.Columns.Item("ExchangeAchievedGP").Visible = False
                            End If

                            dgvSaleOrderDetail.Columns.Item("Total").Visible = True
                            dgvSaleOrderDetail.Columns.Item("SellingPrice").Visible = True
                            dgvSaleOrderDetail.Columns.Item("DiscountAmount").Visible = True
                            dgvSaleOrderDetail.Columns.Item("TotalTax").Visible = True
                            If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                                dgvSaleOrderDetail.Columns.Item("AchievedGP").Visible = True
                            End If



                        Else
                            dgvSaleOrderDetail.Columns.Item("ExchangeTotal").Visible = True
                            dgvSaleOrderDetail.Columns.Item("ExchangeSellingPrice").Visible = True
                            dgvSaleOrderDetail.Columns.Item("ExchangeDiscountAmount").Visible = True
                            dgvSaleOrderDetail.Columns.Item("ExchangeTotalTax").Visible = True
                            If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                                dgvSaleOrderDetail.Columns.Item("ExchangeAchievedGP").Visible = True
                            End If

                            dgvSaleOrderDetail.Columns.Item("ExchangeTotal").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"
                            dgvSaleOrderDetail.Columns.Item("ExchangeSellingPrice").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"
                            dgvSaleOrderDetail.Columns.Item("ExchangeDiscountAmount").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"
                            dgvSaleOrderDetail.Columns.Item("ExchangeTotalTax").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"

                            dgvSaleOrderDetail.Columns.Item("Total").Visible = False
                            dgvSaleOrderDetail.Columns.Item("SellingPrice").Visible = False
                            dgvSaleOrderDetail.Columns.Item("DiscountAmount").Visible = False
                            dgvSaleOrderDetail.Columns.Item("TotalTax").Visible = False
                            If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                                dgvSaleOrderDetail.Columns.Item("AchievedGP").Visible = False
                            End If
                        End If
                    End If

                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Exchange fields of each current line of SaleOrderDetailCopy from the customer
    ''' Tag's rate. Once grid columns exist, it shows either the base or the Exchange column set and
    ''' updates the available and delivery labels to match. It returns early when the copy has not
    ''' been built yet.
    ''' </summary>
    Private Sub ConvertTOForeignCurrency()
        Try

            If SaleOrderDetailCopy Is Nothing = True Then Exit Sub
            ' The CurrentRows filter skips deleted rows; the copy must already carry the Exchange
            ' and GP columns assigned below.
            Dim saleITEM() As DataRow = SaleOrderDetailCopy.Select("", "", DataViewRowState.CurrentRows)
            For count As Integer = 0 To saleITEM.Length - 1
                Dim dr As DataRow = saleITEM(count)
                dr("ExchangeSellingPrice") = dr("SellingPrice") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                dr("ExchangeDiscountAmount") = dr("DiscountAmount") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                dr("ExchangeTotalTax") = dr("TotalTax") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                ' ExchangeTotal is Quantity times (SellingPrice + TotalTax - DiscountAmount) times
                ' the rate; for example, 3 × (10 + 2 - 1) × 1.2 = 39.6. The other Exchange fields
                ' are the matching base value times the rate.
                dr("ExchangeTotal") = dr("Quantity") * (dr("SellingPrice") + dr("TotalTax") - dr("DiscountAmount")) * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                dr("ExchangeAchievedGP") = dr("AchievedGP") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                dr("ExchangeMinimumGP") = dr("MinimumGP") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                dr("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate

            Next


            ' The lookups by column name need the columns CreateGridColumnStyle adds, so this part
            ' is skipped while the grid has none.
            If Me.dgvSaleOrderDetail.ColumnCount > 0 Then
                If Me.rdoCurrecyBase.Checked = True Then
                    dgvSaleOrderDetail.Columns.Item("ExchangeTotal").Visible = False
                    dgvSaleOrderDetail.Columns.Item("ExchangeSellingPrice").Visible = False
                    dgvSaleOrderDetail.Columns.Item("ExchangeDiscountAmount").Visible = False
                    dgvSaleOrderDetail.Columns.Item("ExchangeTotalTax").Visible = False
                    If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                        dgvSaleOrderDetail.Columns.Item("ExchangeAchievedGP").Visible = False
                    End If

                    dgvSaleOrderDetail.Columns.Item("Total").Visible = True
                    dgvSaleOrderDetail.Columns.Item("SellingPrice").Visible = True
                    dgvSaleOrderDetail.Columns.Item("DiscountAmount").Visible = True
                    dgvSaleOrderDetail.Columns.Item("TotalTax").Visible = True
                    If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                        dgvSaleOrderDetail.Columns.Item("AchievedGP").Visible = True
                    End If

                    ' Re-assigning the rounded values runs the base setters, which put
                    ' base-currency text back into the available and delivery labels; DeliveryTax
                    ' has no label.
                    Me.AvailableToSpend = Math.Round(AvailableToSpend, 2)
                    Me.DeliveryCharge = Math.Round(DeliveryCharge, 2)
                    Me.DeliveryTax = Math.Round(DeliveryTax, 2)

                Else
                    dgvSaleOrderDetail.Columns.Item("ExchangeTotal").Visible = True
                    dgvSaleOrderDetail.Columns.Item("ExchangeSellingPrice").Visible = True
                    dgvSaleOrderDetail.Columns.Item("ExchangeDiscountAmount").Visible = True
                    dgvSaleOrderDetail.Columns.Item("ExchangeTotalTax").Visible = True
                    If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                        dgvSaleOrderDetail.Columns.Item("ExchangeAchievedGP").Visible = True
                    End If

                    ' Formats take the symbol from the Tag, so they follow whatever
                    ' SetCurrencyDetails or SetExchangeRate last stored there.
                    dgvSaleOrderDetail.Columns.Item("ExchangeTotal").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"
                    dgvSaleOrderDetail.Columns.Item("ExchangeSellingPrice").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"
                    dgvSaleOrderDetail.Columns.Item("ExchangeDiscountAmount").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"
                    dgvSaleOrderDetail.Columns.Item("ExchangeTotalTax").DefaultCellStyle.Format = CStr(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol) & " #0.00"

                    dgvSaleOrderDetail.Columns.Item("Total").Visible = False
                    dgvSaleOrderDetail.Columns.Item("SellingPrice").Visible = False
                    dgvSaleOrderDetail.Columns.Item("DiscountAmount").Visible = False
                    dgvSaleOrderDetail.Columns.Item("TotalTax").Visible = False
                    If mCommon.EmployeeAccessPermited(cEmployeeAccessType.cSPViewGP, False) = True Then
                        dgvSaleOrderDetail.Columns.Item("AchievedGP").Visible = False
                    End If


                    ' Only the available and delivery labels are converted here; for example,
                    ' 100.00 available at a rate of 1.2 shows as 120.00 after the customer symbol.
                    Me.AvailableToSpendInFC = Math.Round(Me.AvailableToSpend * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, 2)
                    Me.DeliveryChargeInFC = Math.Round(Me.DeliveryCharge * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, 2)

                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Colours the total label red when Total exceeds AvailableToSpend and green otherwise, so
    ''' equal values show green; a total of 120 against 100 available is red. Both are the
    ''' base-currency fields, even while foreign amounts are displayed.
    ''' </summary>
    Private Sub RefreshIndicator()
        Try
            If Me.Total > Me.AvailableToSpend Then
                lblTotal.ForeColor = Color.Red
            Else
                lblTotal.ForeColor = Color.Green
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the two CurrencyDetails values kept in the radio buttons' Tags: the base one from the
    ''' session at rate 1, and the customer one from DRCustomer's CurrencyID and this view's symbol
    ''' and name. Errors show a message box and are not rethrown, so Initialize goes on to the
    ''' conversion.
    ''' </summary>
    Private Sub SetCurrencyDetails()
        Try

            Dim dCurrencyBase As New CurrencyDetails
            With dCurrencyBase
                .ID = cSession.CurrencyID
                .ExchangeRate = 1
                .Symbol = cSession.CurrencySymbol
                .Name = cSession.CurrencyName
            End With
            Me.rdoCurrecyBase.Tag = dCurrencyBase

            Dim dCurrencyCustomer As New CurrencyDetails
            Dim dEHistory As Decimal = 0
            ' Rate stored on the first row of tblSaleOrder, with DBNull read as 0; the table must
            ' have at least one row.
            dEHistory = IIf(Me.SaleData.Tables("tblSaleOrder").Rows(0)("ExchangeRate") Is DBNull.Value, 0, Me.SaleData.Tables("tblSaleOrder").Rows(0)("ExchangeRate"))
            ' A supplied rate above zero is used with its effective date; otherwise the stored
            ' rate is used with the 1/1/1800 date that SetExchangeRate also uses as its default.
            ' For example, ExchangeRate 0 with a stored 1.1 gives a Tag rate of 1.1; if both are
            ' zero or missing, the rate is 0 and each Exchange value becomes 0.
            If Me.ExchangeRate > 0 Then
                With dCurrencyCustomer
                    .ID = DRCustomer("CurrencyID")
                    .ExchangeRate = Me.ExchangeRate
                    .EffectiveDate = Me.CurrencyEffectiveDate
                    .Symbol = Me.CurrencySymbol
                    .Name = Me.CurrencyName

                End With
                Me.rdoCurrecyCustomer.Tag = dCurrencyCustomer

            Else
                With dCurrencyCustomer
                    .ID = DRCustomer("CurrencyID")
                    .ExchangeRate = dEHistory
                    .EffectiveDate = "1/1/1800"
                    .Symbol = Me.CurrencySymbol
                    .Name = Me.CurrencyName
                End With
                Me.rdoCurrecyCustomer.Tag = dCurrencyCustomer
            End If


            ' Same label layout that SetExchangeRate builds, here taken from the Tag just
            ' assigned.
            lblCurrencyMsg.Text = CStr(mCommon.TranslateText("Exchange rate:", "")) & " 1 " & Calritro.View.Common.cSession.CurrencySymbol & " = " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & CStr(mCommon.TranslateText("Effective Date:", "")) & " " & Format(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"


            ' Radio captions show each currency as its symbol in brackets followed by its name.
            Me.rdoCurrecyBase.Text = "(" & Calritro.View.Common.cSession.CurrencySymbol & ") " & Calritro.View.Common.cSession.CurrencyName
            Me.rdoCurrecyCustomer.Text = "(" & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Name

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Value type held in the radio buttons' Tag properties. Reading it back with CType yields a
    ''' copy, so a rate is changed by building a new value and assigning it to Tag, as
    ''' SetExchangeRate does.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
    End Structure

End Class
