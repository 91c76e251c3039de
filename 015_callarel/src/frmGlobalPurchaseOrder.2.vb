' Drives a form that builds purchase orders either for chosen sites or from chosen sale orders,
' and the rbForSite radio button decides which search the select button opens. On load it prefixes
' the currency symbol to the total labels, loads lookups, prepares product search and shows Panel2
' only when the user holds a right. Choosing sites or sale orders refreshes a text summary and the
' delivery address. When products are already chosen, it also passes the new site or sale order
' IDs on to them. The selected site, product and sale order tables are shared by these handlers;
' closing drops them and, unless bGeneratedGPO is set, calls oWS to delete temporary import rows
' keyed by dealer code and sASNFileKey.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Math
Imports Calritro.View.Common
Imports Microsoft.Office.Interop

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Variables and Constant"

#End Region

#Region "Public Properties"
    Public Property SelectedSupplierID() As Integer
        Get
            Return miSeletedSupplierID
        End Get
        Set(ByVal value As Integer)
            miSeletedSupplierID = value
        End Set
    End Property

    Public Property SelectedSupplierName() As String
        Get
            Return msSeletedSupplierName
        End Get
        Set(value As String)
            msSeletedSupplierName = value
        End Set
    End Property

    ''' <summary>
    ''' Read at call time, so switching the radio button changes which search the next btnSiteSelect
    ''' click opens.
    ''' </summary>
    Private ReadOnly Property IsCreateForSite() As Boolean
        Get
            Return rbForSite.Checked
        End Get
    End Property

#End Region

#Region "From Event"

    ''' <summary>
    ''' Any failure here is only reported; e.Cancel is never set, so the close still goes ahead.
    ''' </summary>
    Private Sub frmGlobalPurchaseOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If dtSelectedSites IsNot Nothing Then
                dtSelectedSites = Nothing
            End If

            If dtSelectedProducts IsNot Nothing Then
                dtSelectedProducts = Nothing
            End If

            If dtSelectedSaleOrders IsNot Nothing Then
                dtSelectedSaleOrders = Nothing
            End If

            ' While no purchase order has been generated, the temporary import rows for this
            ' dealer and sASNFileKey are removed so they do not outlive the form.
            If Not bGeneratedGPO Then
                Dim ret As Integer
                ret = oWS.DeleteTblImportFieldPurchanseOrderTemp(cSession.DealerCode, sASNFileKey)
            End If

            Me.Dispose()
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub frmGeneratePurchaseOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The symbol is prepended to whatever the designer text holds, so with "€" a label
            ' reading "0.00" becomes "€0.00".
            lblTotalAmount.Text = cSession.CurrencySymbol & lblTotalAmount.Text
            lblTotalGrand.Text = cSession.CurrencySymbol & lblTotalGrand.Text
            lblTotalTax.Text = cSession.CurrencySymbol & lblTotalTax.Text

            ' Reset on every load so that closing without generating triggers the temporary-row
            ' cleanup.
            bGeneratedGPO = False

            '-> Populate lookup data
            If Not PopulateLookups(True) Then Return

            ' Checking this raises rbPurchasedSites_CheckedChanged, which resets the delivery
            ' address, and that only happens when the lookups include tblSite.
            If Not dsLookups Is Nothing AndAlso dsLookups.Tables("tblSite") IsNot Nothing Then
                rbPurchasedSites.Checked = True
            End If
            tssbProductSearchAuto.Text = mCommon.TranslateText("Select Product(s)", "") & vbCrLf & mCommon.TranslateText("(Auto)", "")
            tssbProductSearchAuto.ToolTipText = mCommon.TranslateText("Select Product(s)(Auto)", "")

            txtSelectedSites.Enabled = True
            txtSelectedSites.ReadOnly = True
            txtAddressDelivery.Enabled = False
            txtAddressInvoice.Enabled = False

            ' Set data for product search
            InitialProductSearch()

            ' Panel2 is shown only when the user has View rights on the internal stock
            ' distribution function.
            If frmUserRightsValidate.VerifyUserRight(AllFunctions.GPO_Distribute_trancefer_stock_intern, SalestarBaseRights.View, cSession.LogedInEmployeeID, True) Then
                Me.Panel2.Visible = True
            Else
                Panel2.Visible = False
            End If
            ' Set late in load so the select button opens the site search by default.
            rbForSite.Checked = True
            lnkDisplayMode.Text = mCommon.TranslateText(NormalDisplay, "")
            lnkDisplayMode.Tag = NormalDisplay
            Me.Height = 730
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbAddressDelivery_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddressDelivery.SelectedValueChanged
        Try
            ' Index 0 is skipped, so choosing the first entry never changes the address text.
            If cmbAddressDelivery.SelectedIndex > 0 Then
                '-> delivery
                If IsNumeric(cmbAddressDelivery.SelectedValue) Then
                    Dim drs As DataRow()
                    Dim dr As DataRow
                    drs = dsLookups.Tables("tblAddress").Select("AddressID=" & cmbAddressDelivery.SelectedValue.ToString)
                    For Each dr In drs
                        ' Each matching row overwrites the text, so the last match wins; a null
                        ' PostCode yields "FullAddress, " with a trailing separator.
                        txtAddressDelivery.Text = _
                            dr("FullAddress").ToString + ", " + _
                            IIf(IsDBNull(dr("PostCode")), "", dr("PostCode").ToString())
                    Next
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbAddressInvoice_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddressInvoice.SelectedValueChanged
        Try
            ' Mirrors the delivery handler: index 0 and non-numeric values are ignored, and the
            ' last matching address row fills the invoice text.
            If cmbAddressInvoice.SelectedIndex > 0 Then
                '-> Invoice
                If IsNumeric(cmbAddressInvoice.SelectedValue) Then
                    Dim drs As DataRow()
                    Dim dr As DataRow
                    drs = dsLookups.Tables("tblAddress").Select("AddressID=" & cmbAddressInvoice.SelectedValue.ToString)
                    For Each dr In drs
                        txtAddressInvoice.Text = _
                            dr("FullAddress").ToString + ", " + _
                            IIf(IsDBNull(dr("PostCode")), "", dr("PostCode").ToString())
                    Next
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Controls Event"

    Private Sub btnSiteSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiteSelect.Click
        Try
            ' The Finally block restores the cursor even when a search throws; both search helpers
            ' rethrow, so their errors end up in the message box here.
            Me.Cursor = Cursors.WaitCursor
            If IsCreateForSite Then
                SearchForSites()
            Else
                SearchForSaleOrders()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Product Searching"


    Private Sub SearchForSites()
        Try
            Dim ret As Integer
            ' Nothing happens at all while no site table exists.
            If dtSelectedSites IsNot Nothing Then
                ret = 0

                '==> Open the Search Form
                If bShowSiteSelect Then
                    Dim searchForm As New frmSiteSearch(dtSelectedSites)
                    searchForm.SalestarOwner = Me
                    searchForm.StartPosition = FormStartPosition.CenterScreen
                    ret = searchForm.ShowDialog()
                    searchForm.Dispose()
                End If

                If ret = DialogResult.OK Or (Not bShowSiteSelect) Then
                    Dim drs As DataRow()

                    Dim sSelectedSites As String = ""
                    If Not dtSelectedSites Is Nothing AndAlso dtSelectedSites.Rows.Count > 0 Then
                        ' The text is rewritten on each pass with the trailing ", " cut off; for
                        ' active sites A and B it reads "A" and then "A, B".
                        For Each dr As DataRow In dtSelectedSites.Select("bActive=1")
                            sSelectedSites = sSelectedSites + dr("Name") + ", "
                            txtSelectedSites.Text = sSelectedSites.Substring(0, sSelectedSites.Length - 2)
                        Next
                        drs = dtSelectedSites.Select("bActive = 1")
                        ' With no active rows the loop above never touches the text, so it is
                        ' cleared here; otherwise the previous summary would remain.
                        If drs.Length = 0 Then
                            txtSelectedSites.Text = ""
                        End If
                        ' In specified-site mode the delivery site and address are derived again
                        ' from the new selection.
                        If rbSpecifiedSite.Checked Then
                            SetDeliverySiteAndAddress()
                        End If
                    Else
                        txtSelectedSites.Text = ""
                    End If

                    ' Site IDs are only pushed onto products once a product table exists.
                    If (Not dtSelectedSites Is Nothing) AndAlso (Not dtSelectedProducts Is Nothing) Then
                        ApplySiteIDChanges()
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SearchForSaleOrders()
        Try
            Dim returnValue As Integer = 0
            ' Repeats the mode check so this does nothing in site mode even when called directly.
            If Not IsCreateForSite Then
                Dim searchForm As New frmSaleSearchForChannels()
                searchForm.SalestarOwner = Me
                searchForm.StartPosition = FormStartPosition.CenterScreen
                returnValue = searchForm.ShowDialog()
                searchForm.Dispose()

                ' Order matters: the summary and single-PO option are set from
                ' dtSelectedSaleOrders before the delivery address is filled and IDs are passed to
                ' products.
                If returnValue = DialogResult.OK Then
                    DisplaySelectedSaleOrders()
                    SetDeliveryAddressForSO()
                    If (Not dtSelectedSaleOrders Is Nothing) AndAlso (Not dtSelectedProducts Is Nothing) Then
                        ApplySaleOrderIDChanges()
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub DisplaySelectedSaleOrders()
        Dim haveMultipleSites As Boolean = False
        Try
            Dim currentSiteID As Integer = 0
            Dim isFirstTime As Boolean = True
            ' Cleared first, so an empty or missing sale order table leaves the summary blank.
            txtSelectedSites.Text = ""
            If Not dtSelectedSaleOrders Is Nothing AndAlso dtSelectedSaleOrders.Rows.Count > 0 Then
                Dim sSelectedPO As String = String.Empty
                For Each dr As DataRow In dtSelectedSaleOrders.Rows
                    If sSelectedPO = String.Empty Then
                        sSelectedPO = dr("SaleOrderRef")
                    Else
                        sSelectedPO += ", " & dr("SaleOrderRef")
                    End If
                    ' A currentSiteID of 0 counts as no previous site; for SiteIDs 5, 5, 7 the
                    ' third row gives 5 <> 7 and marks multiple sites.
                    If currentSiteID <> 0 And currentSiteID <> dr("SiteID") Then
                        haveMultipleSites = True
                    End If
                    currentSiteID = dr("SiteID")
                Next

                ' Orders from several sites cannot form one purchase order, so the option is
                ' unchecked and locked; otherwise it is only re-enabled and its checked state is
                ' left as it was.
                If haveMultipleSites Then
                    chkGenerateSinglePO.Checked = False
                    chkGenerateSinglePO.Enabled = False
                Else
                    chkGenerateSinglePO.Enabled = True
                End If

                txtSelectedSites.Text = sSelectedPO
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SetDeliveryAddressForSO()
        Try
            '->Set default delivery address
            If rbDelivCustomerAddress.Checked Then
                If (Not dtSelectedSaleOrders Is Nothing) Then
                    ' With several orders the box is hidden but still filled from the first order,
                    ' so code reading txtAddressDelivery gets that order's address.
                    If dtSelectedSaleOrders.Rows.Count > 1 Then
                        lblDeliveryAddress.Visible = False
                        txtAddressDelivery.Visible = False
                        txtAddressDelivery.Enabled = False
                        txtAddressDelivery.Text = IIf(IsDBNull(dtSelectedSaleOrders.Rows(0)("DeliveryAddress")), "", dtSelectedSaleOrders.Rows(0)("DeliveryAddress"))
                    ElseIf dtSelectedSaleOrders.Rows.Count = 1 Then
                        lblDeliveryAddress.Visible = True
                        txtAddressDelivery.Visible = True
                        txtAddressDelivery.Enabled = False
                        txtAddressDelivery.Text = IIf(IsDBNull(dtSelectedSaleOrders.Rows(0)("DeliveryAddress")), "", dtSelectedSaleOrders.Rows(0)("DeliveryAddress"))
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Radio Buttons"

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking; the default reset runs only when
    ''' checked, but the customer-address update runs on both transitions.
    ''' </summary>
    Private Sub rbPurchasedSites_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPurchasedSites.CheckedChanged
        Try
            If rbPurchasedSites.Checked Then
                SetDeliveryAddressToDefault()
            End If
            SetDeliveryAddressOnSelectCustomerAddress()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the purchased-sites handler: the delivery site is derived only when checked,
    ''' and the customer-address update runs on every change.
    ''' </summary>
    Private Sub rbSpecifiedSite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSpecifiedSite.CheckedChanged
        Try
            If rbSpecifiedSite.Checked Then
                SetDeliverySiteAndAddress()
            End If
            SetDeliveryAddressOnSelectCustomerAddress()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
