' Adapts the shared sale form for fulfilment orders. Every constructor runs InitializeComponent
' and then IniSettings, which sets the fulfilment channel and approval type before Load uses them.
' Load checks the user and the stock site, hides the controls that fulfilment does not use, and
' opens the order whose ID was given to the constructor. Next and Back ask the owning
' frmFulfilmentSales for the neighbouring sale order ID, reopen the order through miSaleOrderID
' and dtSaleOrder, and reset the navigation buttons according to the owner's answer.
Option Compare Text
Imports Calritro.View.Sale
Imports Calritro.View.Common

Public Class frmFulfilmentOrderDetails
    Inherits callarel.frmSaleBase

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IniSettings()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal ForEdit As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IniSettings()
    End Sub
    ''' <summary>
    ''' Only this overload sets miSaleOrderID, so it is the only one that makes Load open an order;
    ''' the other overloads leave the ID unchanged.
    ''' </summary>
    Public Sub New(ByVal ForEdit As Boolean, ByVal SaleOrderID As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IniSettings()
        miSaleOrderID = SaleOrderID
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim iSaleOrderID As Integer
        Try
            ' The current ID is kept so a move that returns the same ID can be detected and
            ' ignored, since it means there is no next order.
            iSaleOrderID = miSaleOrderID
            miSaleOrderID = CType(CalritroOwner, frmFulfilmentSales).GetNextSaleOrderID(1)

            If miSaleOrderID = iSaleOrderID Then Exit Sub
            If miSaleOrderID > 0 Then
                OpenSaleOrder()
                SetStatusCheckBoxes(True, False)
                ' A cancelled order has its toolbar hidden, so no actions can be taken on it; any
                ' other status gets its action buttons set by SetActionButton(-1).
                If (dtSaleOrder.Rows(0)("SaleOrderStatusID") = SaleOrderStatus.Cancelled) Then
                    Me.ToolStripContainer1.Visible = False
                Else
                    SetActionButton(-1)
                End If
                ' Back is always enabled after a forward move, because the order just left lies
                ' behind; Next depends on whether the owner has an item after this SaleOrderRef.
                btnNext.Enabled = CType(CalritroOwner, frmFulfilmentSales).NextItem(1, dtSaleOrder.Rows(0)("SaleOrderRef"))
                btnBack.Enabled = True
            End If

        Catch ex As Exception
            ' If the owner is not a frmFulfilmentSales, the CType cast throws and the message is
            ' shown here instead.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim iSaleOrderID As Integer
        Try
            iSaleOrderID = miSaleOrderID
            ' Mirrors btnNext_Click, using direction -1 here and 0 for the NextItem check.
            miSaleOrderID = CType(CalritroOwner, frmFulfilmentSales).GetNextSaleOrderID(-1)
            If miSaleOrderID = iSaleOrderID Then Exit Sub
            If miSaleOrderID > 0 Then
                OpenSaleOrder()
                SetStatusCheckBoxes(True, False)
                If (dtSaleOrder.Rows(0)("SaleOrderStatusID") = SaleOrderStatus.Cancelled) Then
                    Me.ToolStripContainer1.Visible = False
                Else
                    SetActionButton(-1)
                End If
                btnNext.Enabled = True
                btnBack.Enabled = CType(CalritroOwner, frmFulfilmentSales).NextItem(0, dtSaleOrder.Rows(0)("SaleOrderRef"))
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmFulfilmentOrderDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The inner Catch reports the error and closes the form, while the outer Finally
            ' restores the cursor on every path, including the early Exit Sub returns.
            Try
                If IsValidUser(SaleOrderChannel.FulFillment, cSession.LogedInEmployeeID) = False Then
                    Me.Close()
                    Exit Sub
                End If
                ' The stock site is resolved for the channel set in IniSettings; a result of zero
                ' or less means no usable site, and the form closes.
                miStcockSiteID = GetStockSite(miSaleOrderChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
                If miStcockSiteID <= 0 Then
                    Me.Close()
                    Exit Sub
                End If
                Me.Text = Calritro.View.Common.mCommon.TranslateText("fulfilment sales", "")

                cboCampaignCode.Visible = True
                chkTCRead.Visible = False
                chkCv2Avs.Visible = False
                chkProof.Visible = False
                chkCreditCheck.Visible = False
                chkPacNumber.Visible = False
                chkConnection.Visible = False
                chkQuotation.Visible = False
                btnOpen.Visible = False
                btnNew.Visible = False
                Label5.Visible = False
                lblSupplierRepondStatus.Visible = False
                lblStock.Visible = False
                cboStock.Visible = False
                cmbDeliveryAddress.Visible = False
                txtDeliveryAddress.Visible = False
                Label21.Visible = False
                Label2.Visible = False
                chkExcludeVat.Visible = False
                tsbChangeEmployee.Visible = False
                btnDeal.Visible = False

                ' With the delivery address box hidden, these labels move to its left edge, and
                ' the contact boxes sit 20 pixels to the right of Label22; for example, with Left
                ' 100 and Width 60 the boxes start at 180.
                Label22.Left = Me.txtDeliveryAddress.Left
                Label23.Left = Me.txtDeliveryAddress.Left
                Label24.Left = Me.txtDeliveryAddress.Left

                txtMobile.Left = Label22.Left + Label22.Width + 20
                txtPhone.Left = Label22.Left + Label22.Width + 20
                txtEmail.Left = Label22.Left + Label22.Width + 20

                btnShowHide.Text = "Show Invoice Details >>"
                lnkDeliveryAdd.Visible = True
                btnCv2AvsCheck.Visible = False

                ' Inventory details are refreshed only when the stock site differs from the site
                ' the user is logged in at.
                If cSession.LogedInSiteID <> miStcockSiteID Then
                    RefreshInventoryDetails(False, True, "")
                End If
                If miSaleOrderID > 0 Then
                    OpenSaleOrder()
                    SetStatusCheckBoxes(True, False)
                    If (dtSaleOrder.Rows(0)("SaleOrderStatusID") = SaleOrderStatus.Cancelled) Then
                        Me.ToolStripContainer1.Visible = False
                    Else
                        SetActionButton(-1)
                    End If
                End If

                If TypeOf CalritroOwner Is frmFulfilmentSales Then
                    If CType(CalritroOwner, frmFulfilmentSales).isOneSaleItem Then
                        btnNext.Enabled = False
                        btnBack.Enabled = False
                    Else
                        ' These calls read dtSaleOrder.Rows(0), so they rely on OpenSaleOrder
                        ' having filled it above.
                        btnNext.Enabled = CType(CalritroOwner, frmFulfilmentSales).NextItem(1, dtSaleOrder.Rows(0)("SaleOrderRef"))
                        btnBack.Enabled = CType(CalritroOwner, frmFulfilmentSales).NextItem(0, dtSaleOrder.Rows(0)("SaleOrderRef"))
                    End If

                    ' If the owner reports the order as not completed, completing the order, the
                    ' action menu and changing the delivery method are all disabled.
                    If Not CType(CalritroOwner, frmFulfilmentSales).IsOrderCompeted Then
                        btnCompleteOrder.Enabled = False
                        tssbAction.Enabled = False
                        cmbDeliveryMethod.Enabled = False
                    End If

                Else
                    btnNext.Enabled = False
                    btnBack.Enabled = False
                End If


            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
                Me.Close()
            End Try
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' Runs from the constructors before Load, so miSaleOrderChannel is already set when Load
    ''' checks the user and stock site for the fulfilment channel.
    ''' </summary>
    Private Sub IniSettings()

        Me.Text = Calritro.View.Common.mCommon.TranslateText("sale - fulfilment", "")
        miSaleOrderChannel = SaleOrderChannel.FulFillment
        miApprovalForSaleOrderID = ApproveSaleOrder.Fulfillment
        lblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Dealer:", "")
        lblOrderRef.Text = Calritro.View.Common.mCommon.TranslateText("PO Reference:", "")
        btnCustomerSearch.Visible = False
        chkBackOrder.Visible = False
        chkPartialDelivery.Visible = False

    End Sub

End Class
