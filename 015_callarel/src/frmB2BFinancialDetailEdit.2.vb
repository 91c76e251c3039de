' Holds the constructors and several event handlers of a B2B financial detail edit form. The
' constructors copy the caller's sale order tables, IDs and kit fund or cash back settings into
' form fields. On load, the form runs Inisettings and DisplayDetail, then captions the kit fund or
' cash back controls according to which form owns it. The price and discount boxes keep a with-VAT
' and an ex-VAT figure in step through FiguresWithoutVAT and FiguresWithVAT. The payment terms
' button opens the cash back payment term dialog on the shared connection component table, then
' flags detail rows that gained a term. The DataTables are held as references, so row edits made
' here are seen by the caller.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmB2BFinancialDetailEdit
    Inherits frmBase

    ''' <summary>
    ''' Sets no data fields, so the tables, IDs and kit fund settings keep their default values.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Used when no sale order ID or status is supplied, so iSaleOrderID and iSaleStatusID keep
    ''' their defaults. ByRef on the tables changes nothing here, because only the reference is
    ''' stored.
    ''' </summary>
    Public Sub New(ByRef ProductList As DataTable, _
                   ByRef SaleOrderDetail As DataTable, _
                   ByRef Connection As DataTable, _
                   ByRef ConnectionComponent As DataTable, _
                   ByRef ConnectionComponentCommiession As DataTable, _
                   ByVal MainConnectionID As Integer, _
                   ByVal ConnectionDefinitionID As Integer, _
                   ByVal SaleOrderDetailID As Integer, _
                   ByRef Product As DataTable, _
                   ByVal HasRights As Boolean, _
                   ByVal ExcludeVat As Boolean, _
                   Optional ByVal IsConnectable As Boolean = True, _
                   Optional ByVal EmployeeID As Integer = 0, _
                   Optional ByVal AllowCashBackDiscount As Boolean = False, _
                   Optional ByVal CashBackDiscountAmount As Decimal = 0, _
                   Optional ByVal CurrentDealKitFundAmount As Decimal = 0, _
                   Optional ByVal AllowUtilizeKitFundFromSameSaleOrder As Boolean = False, _
                   Optional ByVal PreviousDealsKitFundAmount As Decimal = 0, _
                   Optional ByVal ShowTotalForProductLineLabel As Boolean = False, _
                   Optional ByVal bKitFundProductwithVat As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        dtProductList = ProductList
        dtSaleOrderDetail = SaleOrderDetail
        dtConnection = Connection
        dtConnectionComponent = ConnectionComponent
        dtConnectionComponentCommission = ConnectionComponentCommiession
        miMainConnectionID = MainConnectionID
        miConnectionDefinitionID = ConnectionDefinitionID
        miSaleOrderDetailID = SaleOrderDetailID
        dtProduct = Product
        mbHasRights = HasRights
        mbIsConnectable = IsConnectable
        ' An EmployeeID of 0 means the logged-in employee. For example, 0 gives
        ' cSession.LogedInEmployeeID, while 57 stays 57.
        miEmployeeID = CInt(IIf(EmployeeID = 0, cSession.LogedInEmployeeID, EmployeeID))
        ' The price type is always set to 1 here, whatever the caller passes.
        miPriceTypeID = 1
        mbExcludeVat = ExcludeVat
        dCashBackDiscountAmount = CashBackDiscountAmount
        bAllowCashBackDiscount = AllowCashBackDiscount
        dCurrentDealKitFundAmount = CurrentDealKitFundAmount
        bAllowUtilizeKitFundFromSameSaleOrder = AllowUtilizeKitFundFromSameSaleOrder
        dPreviousDealsKitFundAmount = PreviousDealsKitFundAmount
        bShowTotalForProductLineLabel = ShowTotalForProductLineLabel
        mbKitFundProductwithVat = bKitFundProductwithVat
    End Sub
    ''' <summary>
    ''' Same as the other data constructor, but also records the sale order ID and sale status. Any
    ''' new setting must be assigned in both constructors.
    ''' </summary>
    Public Sub New(ByRef ProductList As DataTable, _
                   ByVal SaleOrderID As Integer, _
                   ByVal SaleStatusID As Integer, _
                   ByRef SaleOrderDetail As DataTable, _
                   ByRef Connection As DataTable, _
                   ByRef ConnectionComponent As DataTable, _
                   ByRef ConnectionComponentCommiession As DataTable, _
                   ByVal MainConnectionID As Integer, _
                   ByVal ConnectionDefinitionID As Integer, _
                   ByVal SaleOrderDetailID As Integer, _
                   ByRef Product As DataTable, _
                   ByVal HasRights As Boolean, _
                   ByVal ExcludeVat As Boolean, _
                   Optional ByVal IsConnectable As Boolean = True, _
                   Optional ByVal EmployeeID As Integer = 0, _
                   Optional ByVal AllowCashBackDiscount As Boolean = False, _
                   Optional ByVal CashBackDiscountAmount As Decimal = 0, _
                   Optional ByVal CurrentDealKitFundAmount As Decimal = 0, _
                   Optional ByVal AllowUtilizeKitFundFromSameSaleOrder As Boolean = False, _
                   Optional ByVal PreviousDealsKitFundAmount As Decimal = 0, _
                   Optional ByVal ShowTotalForProductLineLabel As Boolean = False, _
                   Optional ByVal bKitFundProductwithVat As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        iSaleStatusID = SaleStatusID
        iSaleOrderID = SaleOrderID
        dtProductList = ProductList
        dtSaleOrderDetail = SaleOrderDetail
        dtConnection = Connection
        dtConnectionComponent = ConnectionComponent
        dtConnectionComponentCommission = ConnectionComponentCommiession
        miMainConnectionID = MainConnectionID
        miConnectionDefinitionID = ConnectionDefinitionID
        miSaleOrderDetailID = SaleOrderDetailID
        dtProduct = Product
        mbHasRights = HasRights
        mbIsConnectable = IsConnectable
        miEmployeeID = CInt(IIf(EmployeeID = 0, cSession.LogedInEmployeeID, EmployeeID))
        miPriceTypeID = 1
        mbExcludeVat = ExcludeVat
        dCashBackDiscountAmount = CashBackDiscountAmount
        bAllowCashBackDiscount = AllowCashBackDiscount
        dCurrentDealKitFundAmount = CurrentDealKitFundAmount
        bAllowUtilizeKitFundFromSameSaleOrder = AllowUtilizeKitFundFromSameSaleOrder
        dPreviousDealsKitFundAmount = PreviousDealsKitFundAmount
        bShowTotalForProductLineLabel = ShowTotalForProductLineLabel
        mbKitFundProductwithVat = bKitFundProductwithVat
    End Sub
    ''' <summary>
    ''' Only errors in the CommissionDue column get a message and a cancel. Errors in other columns
    ''' pass through with no action from this handler.
    ''' </summary>
    Private Sub dgvCommission_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCommission.DataError
        Try
            If dgvCommission.Columns(e.ColumnIndex).Name = "CommissionDue" Then
                MessageBox.Show("Please enter a data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Collects the ConnectionIDs of the edited detail line and passes them to the payment term
    ''' dialog. It then marks detail rows whose connection components now carry a payment term.
    ''' </summary>
    Private Sub btnPaymentTerms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymentTerms.Click
        Dim aiConnection() As Integer = Nothing
        Dim drFind As DataRow
        Dim frmCashBackPaymentTerm As frmCashBackPaymentTerm
        Dim drSOD As DataRow
        Dim adrSOD() As DataRow
        Try

            ''Get the connection definition so that we can fetch the associated product
            For Each drFind In dtConnectionComponent.Select(" SaleOrderDetailID =" & miSaleOrderDetailID & _
                                                         " and MainConnectionID =" & miMainConnectionID & _
                                                         " and ConnectionDefinitionID =" & miConnectionDefinitionID)
                ''Increment the array if not empty
                If Not aiConnection Is Nothing AndAlso aiConnection.Length > 0 Then ReDim Preserve aiConnection(aiConnection.GetUpperBound(0) + 1) Else ReDim Preserve aiConnection(0)
                ''Give value to the last instantiated element of the array
                aiConnection(aiConnection.Length - 1) = CInt(drFind("ConnectionID"))
            Next

            ''Continue if at least one connection was found
            If Not aiConnection Is Nothing AndAlso aiConnection.Length > 0 Then

                ' The dialog receives the connection component table itself, so any payment terms
                ' it sets are visible in that table afterwards through GetChanges.
                frmCashBackPaymentTerm = New callarel.frmCashBackPaymentTerm(dtConnectionComponent)
                frmCashBackPaymentTerm.CalritroOwner = Me
                frmCashBackPaymentTerm.StartPosition = FormStartPosition.CenterParent
                ''It will display all payment terms compatible with the product in input

                frmCashBackPaymentTerm.DisplayAllPaymentTerm(dtSaleOrderDetail, _
                                                             CInt(dtSaleOrderDetail.Select("SaleOrderDetailID =" & miSaleOrderDetailID)(0)("ProductID")), _
                                                             miSaleOrderDetailID, 0, miEmployeeID, aiConnection)
                frmCashBackPaymentTerm.ShowDialog()
                frmCashBackPaymentTerm.Dispose()


                'Update the bHasPaymentTerm column 
                If Not dtConnectionComponent.GetChanges Is Nothing AndAlso Not dtSaleOrderDetail Is Nothing Then
                    ' GetChanges holds every row changed since changes were last accepted, so rows
                    ' given a term before this click are also checked. Unchanged rows are ignored.
                    For Each drSOD In dtConnectionComponent.GetChanges.Select("PaymentTermID > 0")
                        ' The isnull filter matches only rows not yet flagged, so rows already set
                        ' to 1 are skipped.
                        adrSOD = dtSaleOrderDetail.Select("isnull(bHasPaymentTerm,0)=0 and SaleOrderDetailID =" & drSOD("SaleOrderDetailID"))
                        If Not adrSOD Is Nothing AndAlso adrSOD.Length > 0 Then adrSOD(0)("bHasPaymentTerm") = 1
                    Next


                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private dsCommission As New DataSet
    ''' <summary>
    ''' The order of steps matters here. The settings and detail display run first, then captions
    ''' and the read-only state are chosen, and the tax rule is read last. An error at any step
    ''' skips the rest and is shown by the Catch.
    ''' </summary>
    Private Sub frmB2BFinancialDetailEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The check box caption joins the translated word "Inclusive" with the session's VAT
            ' label, for example "Inclusive" + " " + sVATText + " ".
            chkVat.Text = Calritro.View.Common.mCommon.TranslateText("Inclusive") & " " & mCommon.sVATText & " "

            Inisettings()

            DisplayDetail()
            ' Option Compare Text makes these owner name checks case-insensitive. A missing
            ' CalritroOwner throws and is reported by the Catch.
            If Me.CalritroOwner.Name.ToString = "frmSaleB2B" Or Me.CalritroOwner.Name.ToString = "frmB2BConnectionWizard" Then
                ' The caption says Ex.VAT only when the kit fund product is flagged as carrying
                ' VAT.
                If mbKitFundProductwithVat Then
                    grCashBackDiscount.Text = Calritro.View.Common.mCommon.TranslateText("Kit Fund<Ex.VAT>")
                Else
                    grCashBackDiscount.Text = Calritro.View.Common.mCommon.TranslateText("Kit Fund ")
                End If

                If bShowTotalForProductLineLabel Then
                    Label7.Text = Calritro.View.Common.mCommon.TranslateText("Kit fund discount:(Total for product line)")
                Else
                    Label7.Text = Calritro.View.Common.mCommon.TranslateText("Kit fund discount:")
                End If
                Dim bKitFundDiscountValueAvaliable As Boolean = False
                ' The discount box is read-only when the available amount shown is zero, and
                ' editable for any other value, including negative amounts.
                If txtCashBackDiscountAvalicableAmount.Amount = 0.0D Then
                    txtCashBackDiscount.ReadOnly = True
                Else
                    txtCashBackDiscount.ReadOnly = False
                End If
            Else
                If mbKitFundProductwithVat Then
                    grCashBackDiscount.Text = Calritro.View.Common.mCommon.TranslateText("Cash back redemption<Ex.VAT>")
                Else
                    grCashBackDiscount.Text = Calritro.View.Common.mCommon.TranslateText("Cash back redemption")
                End If

                ' Outside the two named owners, the label always uses the product-line total
                ' wording, whatever bShowTotalForProductLineLabel says.
                Label7.Text = Calritro.View.Common.mCommon.TranslateText("Cash back Discount:(Total for product line)")
            End If


            ' B2Breview  8.4.0.38
            'we need the kit fund product vat %
            Dim vdrChanel() As DataRow
            ' Only the first matching channel row is used. If no row matches, TaxRuleID keeps its
            ' earlier value.
            vdrChanel = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & mCommon.eSaleChannelID.B2BCIAgent)

            If vdrChanel.Length > 0 Then

                ' A null TaxRuleID on the channel falls back to 2.
                TaxRuleID = CInt(IIf(IsDBNull(vdrChanel(0)("TaxRuleID")), 2, vdrChanel(0)("TaxRuleID")))
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only redisplays the figures. The stored ex-VAT and with-VAT values are left unchanged, so
    ''' toggling the box changes which of the pair is shown.
    ''' </summary>
    Private Sub chkVat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVat.Click
        Try

            DisplayPriceFigures()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The typed price counts as with-VAT when chkVat is checked, and as ex-VAT otherwise. The
    ''' other figure of the pair is derived from it, and both are rounded to 8 decimals. Text that
    ''' is not a number makes CDec throw, and the stored figures stay as they were.
    ''' </summary>
    Private Sub txtPrice_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Validated
        Dim dPricefigure As Decimal
        Try
            dPricefigure = CDec(txtPrice.Text)

            If chkVat.Checked = True Then
                ' The figures are recalculated only when the typed value differs from the stored
                ' one. For example, with dPriceWithVAT = 100 and 120 typed, dPrice becomes
                ' FiguresWithoutVAT(120) and dPriceWithVAT becomes 120. Validating 120 again then
                ' changes nothing, so no rounding drift builds up.
                If dPriceWithVAT <> dPricefigure Then
                    dPrice = Decimal.Round(FiguresWithoutVAT(CDec(txtPrice.Text)), 8)
                    dPriceWithVAT = Decimal.Round(dPricefigure, 8)
                End If
            Else
                ' In ex-VAT mode, the stored dPrice is compared with the entry. For example, with
                ' dPrice = 100 and 100 still shown, nothing is recalculated.
                If dPrice <> dPricefigure Then


                    dPrice = Decimal.Round(dPricefigure, 8)
                    dPriceWithVAT = Decimal.Round(FiguresWithVAT(CDec(txtPrice.Text)), 8)

                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the price box: the entry counts as with-VAT or ex-VAT according
    ''' to chkVat, the other figure is derived, and both are rounded to 8 decimals.
    ''' </summary>
    Private Sub txtDiscount_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.Validated
        Dim dDiscountfigure As Decimal
        Try
            dDiscountfigure = CDec(txtDiscount.Text)

            If chkVat.Checked = True Then
                ' Only an entry that differs from the stored with-VAT discount triggers
                ' recalculation of the ex-VAT discount.
                If dDiscountWithVAT <> dDiscountfigure Then
                    dDiscount = Decimal.Round(FiguresWithoutVAT(CDec(txtDiscount.Text)), 8)
                    dDiscountWithVAT = Decimal.Round(dDiscountfigure, 8)
                End If
            Else
                ' Only an entry that differs from the stored ex-VAT discount triggers
                ' recalculation of the with-VAT discount.
                If dDiscount <> dDiscountfigure Then


                    dDiscount = Decimal.Round(dDiscountfigure, 8)
                    dDiscountWithVAT = Decimal.Round(FiguresWithVAT(CDec(txtDiscount.Text)), 8)

                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
