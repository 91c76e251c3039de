' Lets a user raise a selected customer's kit fund balance with a dated adjustment, then save it
' through a presenter. The form implements the view interface through properties that read and
' write its controls, while a lazily created presenter handles loading, the response when focus
' leaves the adjustment box, and saving. Control passes to the presenter on form load, after each
' customer search, when the adjustment box loses focus and on save. After loading and after each
' customer search, a product-cache check sets the VAT rate, shows or hides the VAT boxes and
' enables or disables saving. drSaleCustomer, miCustomerID and mdVatRate are the state shared
' between the handlers and the presenter.
Option Compare Text

Imports Calritro.View.SaleView
Imports Calritro.View.Common
Imports Calritro.View.Presenter.Sale

Public Class frmCustomerKitFundAdjustment
    Inherits frmBase
    Implements IKitFundAdjustmentView

    ''' <summary>
    ''' Selected customer row; the search handler, the customer link and the SaleCustomer property
    ''' all read it, and a non-null value is what triggers the customer reload after a search.
    ''' </summary>
    Protected Friend drSaleCustomer As DataRow
    Private lpresenter As KitFundAdjustmentPresenter = Nothing
    ''' <summary>
    ''' Creates the presenter on first use, passing this form as its view, so every handler shares
    ''' one presenter instance unless the setter replaces it.
    ''' </summary>
    Private Property Presenter() As KitFundAdjustmentPresenter
        Get
            If lpresenter Is Nothing Then lpresenter = New KitFundAdjustmentPresenter(Me)
            Return lpresenter
        End Get
        Set(ByVal value As KitFundAdjustmentPresenter)
            lpresenter = value
        End Set
    End Property

#Region "IView Members"
    Public Property SaleCustomer(Optional ByVal SetCv2Avs As Boolean = True, _
                                Optional ByVal bDisplayDefaultDeliveryAddress As Boolean = True, _
                                Optional ByVal bDisplayDefaultInvoiceAddress As Boolean = True) As DataRow Implements Calritro.View.SaleView.IKitFundAdjustmentView.SaleCustomer
        Get
            Return drSaleCustomer
        End Get
        Set(ByVal value As DataRow)
            drSaleCustomer = value

            If Not drSaleCustomer Is Nothing Then
                ' Ampersands are doubled because the link label would otherwise treat a single &
                ' as a mnemonic prefix and hide it, so "A & B" is displayed correctly.
                Me.lnkCustomer.Text = drSaleCustomer("OrganisationName").ToString.Replace("&", "&&") & ""
            End If
        End Set
    End Property
    Public Property CreditNoteReference() As String Implements Calritro.View.SaleView.IKitFundAdjustmentView.CreditNoteReference
        Get
            Return Me.lblReference.Text

        End Get
        Set(ByVal value As String)
            Me.lblReference.Text = value
        End Set
    End Property

    Public Property AdjustmentDate() As Date Implements Calritro.View.SaleView.IKitFundAdjustmentView.AdjustmentDate
        Get
            Return Me.dtpAdjustmentDate.Value
        End Get
        Set(ByVal value As Date)
            Me.dtpAdjustmentDate.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The decimal getters parse box text with CDec, so empty or non-numeric text raises an
    ''' exception, which the calling handlers' Try blocks display as a message.
    ''' </summary>
    Public Property CurrentKitFund() As Decimal Implements Calritro.View.SaleView.IKitFundAdjustmentView.CurrentKitFund
        Get
            Return CDec(Me.txtCurrentKitFund.Text)
        End Get
        Set(ByVal value As Decimal)
            ' Decimal.Round uses banker's rounding, so 12.345 is shown as 12.34 and 12.355 as
            ' 12.36.
            Me.txtCurrentKitFund.Text = CStr(Decimal.Round(value, 2))
        End Set
    End Property

    Public Property CurrentKitFundwithVat() As Decimal Implements Calritro.View.SaleView.IKitFundAdjustmentView.CurrentKitFundwithVat
        Get
            Return CDec(Me.txtCurrentKitFundVat.Text)
        End Get
        Set(ByVal value As Decimal)
            Me.txtCurrentKitFundVat.Text = CStr(Decimal.Round(value, 2))
        End Set
    End Property

    Public Property KitFundAdjustment() As Decimal Implements Calritro.View.SaleView.IKitFundAdjustmentView.KitFundAdjustment
        Get
            Return CDec(Me.txtKitFundAdjustment.Text)
        End Get
        Set(ByVal value As Decimal)
            Me.txtKitFundAdjustment.Text = CStr(Decimal.Round(value, 2))
        End Set
    End Property

    Public Property KitFundAfterAdjustment() As Decimal Implements Calritro.View.SaleView.IKitFundAdjustmentView.KitFundAfterAdjustment
        Get
            Return CDec(Me.txtKitFundAfterAdjustment.Text)
        End Get
        Set(ByVal value As Decimal)
            Me.txtKitFundAfterAdjustment.Text = CStr(Decimal.Round(value, 2))
        End Set
    End Property

    Public Property KitFundAfterAdjustmentwithVat() As Decimal Implements Calritro.View.SaleView.IKitFundAdjustmentView.KitFundAfterAdjustmentwithVat
        Get
            Return CDec(Me.txtKitFundAfterAdjustmentVat.Text)
        End Get
        Set(ByVal value As Decimal)
            Me.txtKitFundAfterAdjustmentVat.Text = CStr(Decimal.Round(value, 2))
        End Set
    End Property

    Dim miCustomerID As Integer
    Public Property CustomerID() As Integer Implements Calritro.View.SaleView.IKitFundAdjustmentView.CustomerID
        Get
            Return miCustomerID
        End Get
        Set(ByVal value As Integer)
            miCustomerID = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 3 until the presenter or another caller sets it.
    ''' </summary>
    Private miChannelID As Integer = 3
    Public Property ChannelID() As Integer Implements Calritro.View.SaleView.IKitFundAdjustmentView.ChannelID
        Get
            Return miChannelID
        End Get
        Set(ByVal value As Integer)
            miChannelID = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by CheckKitFundProductVat when the cached kit fund product has a non-zero tax rate;
    ''' the presenter reads it through KitFundVatRate.
    ''' </summary>
    Private mdVatRate As Decimal
    Public Property KitFundVatRate() As Decimal Implements Calritro.View.SaleView.IKitFundAdjustmentView.KitFundVatRate
        Get
            Return mdVatRate
        End Get
        Set(ByVal value As Decimal)
            mdVatRate = value
        End Set
    End Property
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub lnkCustomer_LinkClicked(ByVal sender As System.Object, _
                                        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCustomer.LinkClicked
        Try
            Dim blnIsInFormLoad As Boolean = True
            If Not drSaleCustomer Is Nothing Then
                mCommon.OpenB2BCustomerFromWebApplication(CInt(drSaleCustomer("CustomerID")), Me)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCustomerSearch_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles btnCustomerSearch.Click
        Try
            ' The row is read again after the dialog closes, so a customer chosen in an earlier
            ' search also triggers the reset and reload even if this search is cancelled.
            Dim frm As New frmCustomerSearchSimple(True, 2)
            frm.CalritroOwner = Me
            frm.EnableAddPersonalAndB2BCustomers = True
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
            If Not drSaleCustomer Is Nothing Then

                ' Clears the reference and the non-VAT figures before the presenter reloads, so no
                ' stale values from the previous customer remain if the load fails.
                Me.lblReference.Text = ""
                Me.txtCurrentKitFund.Text = "0.00"
                Me.txtKitFundAdjustment.Text = "0.00"
                Me.txtKitFundAfterAdjustment.Text = "0.00"
                ' A DBNull CustomerID becomes 0, which the save handler then rejects with the
                ' select-customer prompt.
                miCustomerID = CInt(IIf(IsDBNull(drSaleCustomer("CustomerID")), 0, drSaleCustomer("CustomerID")))
                Presenter.OnLoadCustomer()

                ' The VAT check runs after the presenter load, so the VAT boxes' visibility and
                ' the save button's state reflect the product cache when the new customer is
                ' shown.
                CheckKitFundProductVat()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmCustomerKitFundAdjustment_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The presenter loads first and the VAT check follows; an exception from either step
            ' is shown as a critical message, and the form stays open.
            Presenter.OnFormLoad()
            CheckKitFundProductVat()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Public Shadows Sub LoadForm(Optional ByVal showDialog As Boolean = False, _
                                Optional ByVal iFormStartPosition As Integer = CInt(FormStartPosition.CenterScreen)) Implements Calritro.View.SaleView.IKitFundAdjustmentView.LoadForm
        ' The integer is assigned straight to StartPosition, so it must be a FormStartPosition
        ' value; the default is CenterScreen.
        Me.StartPosition = iFormStartPosition
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    Private Sub txtKitFundAdjustment_Leave(ByVal sender As System.Object,
                                         ByVal e As System.EventArgs) Handles txtKitFundAdjustment.Leave
        Try
            ' Hands control to the presenter each time focus leaves the adjustment box, before any
            ' save.
            Presenter.OnLeaveKitFundAdjustment()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Only these three spellings of zero end the save silently; "0.000" or an empty box
            ' pass this check and reach the later checks.
            If Me.txtKitFundAdjustment.Text = "0.0" Or Me.txtKitFundAdjustment.Text = "0.00" Or Me.txtKitFundAdjustment.Text = "0" Then
                Exit Sub
            End If

            ' Amount is read from the control rather than from parsed text, and a negative value
            ' is refused because saving may only add to the fund.
            If Me.txtKitFundAdjustment.Amount < 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Customer’s existing kit fund value cannot be reduced.", ""), _
                                           MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' Only the date parts are compared, so any time today is accepted and tomorrow is
            ' refused.
            If Me.dtpAdjustmentDate.Value.Date > Date.Now.Date Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Future dates are not allowed.", ""), _
                           MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If miCustomerID = 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select a customer.", ""), _
                           MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The success message appears only when the presenter returns True; a False result
            ' ends the save without a message from this form.
            Dim blnResult As Boolean = Presenter.OnSave()

            If blnResult Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Successfully saved.", ""), _
                           MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a kit fund credit note can be made by looking up product type 18 in the
    ''' cached product-class and product tables.
    ''' </summary>
    Private Sub CheckKitFundProductVat()
        Try

            Dim dtProduct As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
            Dim dtPClass As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")

            ' If a cache table is missing, the reference is Nothing and Select throws; the Catch
            ' below reports this as a critical message.
            Dim drAdd() As DataRow = dtPClass.Select("ProducttypeID = 18")

            If drAdd.Length > 0 Then 'this means that the Kit Fund is added on stock

                ' When several products match, only the first row's tax rate is used.
                Dim drSelectedRow() As DataRow = dtProduct.Select("ProductTypeID = 18")

                If drSelectedRow.Length > 0 Then 'this means that the Kit Fund is added on current branch only

                    ' A null tax rate counts as 0, which takes the no-VAT layout.
                    Dim deVatRate As Decimal = CDec(IIf(IsDBNull(drSelectedRow(0)("taxrate")), 0, drSelectedRow(0)("taxrate")))

                    If deVatRate = 0 Then
                        lblCurrentKitFundVat.Visible = False
                        lblKitFundAfterAdjustmentVat.Visible = False
                        txtCurrentKitFundVat.Visible = False
                        txtKitFundAfterAdjustmentVat.Visible = False
                        lnkCustomer.Width = 150
                        ' Without VAT the form and the link label are each 55 pixels narrower than
                        ' in the VAT layout (430 against 485, 150 against 205), closing the gap
                        ' left by the hidden boxes.
                        Me.Width = 430
                    Else
                        ' Stores the rate for the presenter; in the zero-rate branch the previous
                        ' value is left unchanged.
                        mdVatRate = deVatRate
                        lblCurrentKitFundVat.Visible = True
                        lblKitFundAfterAdjustmentVat.Visible = True
                        txtCurrentKitFundVat.Visible = True
                        txtKitFundAfterAdjustmentVat.Visible = True
                        lnkCustomer.Width = 205
                        Me.Width = 485
                    End If

                    btnSave.Enabled = True

                Else

                    ' Reached when product type 18 is present in the product-class table but not
                    ' in the product table; the message and the disabled save button match the
                    ' branch below.
                    MessageBox.Show("Kit fund product is not available to create kit fund credit note. Sale order cannot be completed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    btnSave.Enabled = False

                End If
            Else
                ' Reached when no product class of type 18 exists, so saving is blocked in the
                ' same way.
                MessageBox.Show("Kit fund product is not available to create kit fund credit note. Sale order cannot be completed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnSave.Enabled = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

End Class
