' Shows an existing channel sale order as a return or exchange, on top of the shared sale form it
' inherits from. The constructor takes a dataset that already holds the order and its related
' tables, and points the inherited table fields at those tables. It also reads the channel's
' limits from the web service and loads the customer record. It sets the edit and loading-only
' flags so that the Load handler opens the order instead of starting a new one. On load, buttons
' and panels are shown or hidden according to order status, validation state, order type and
' whether any line still has a positive quantity. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.PDFGenarator

Public Class frmSaleReturnForChannel
    Inherits frmSaleBase

#Region "1. Variables and Property"

    ''' <summary>
    ''' Reads and writes the "Note" column of the first sale order row. It returns an empty string
    ''' when the table is missing or empty, and the setter does nothing in those cases. Appending ""
    ''' turns a DBNull into an empty string.
    ''' </summary>
    Public Property InternalNote() As String
        Get
            If dtSaleOrder Is Nothing Then Return ""
            If dtSaleOrder.Rows.Count = 0 Then Return ""
            Return dtSaleOrder.Rows(0)("Note") & ""
        End Get
        Set(ByVal value As String)
            If dtSaleOrder IsNot Nothing Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("Note") = value
                End If
            End If
        End Set
    End Property
    Public Property DeliveryInstruction() As String
        Get
            If dtSaleOrder Is Nothing Then Return ""
            If dtSaleOrder.Rows.Count = 0 Then Return ""
            Return dtSaleOrder.Rows(0)("DeliveryInstruction") & ""
        End Get
        Set(ByVal value As String)
            If dtSaleOrder IsNot Nothing Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("DeliveryInstruction") = value
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maps to the "InternalNote" column. Unlike InternalNote above, which maps to "Note", the
    ''' property name and the column name differ here.
    ''' </summary>
    Public Property InternalNoteDespatch() As String
        Get
            If dtSaleOrder Is Nothing Then Return ""
            If dtSaleOrder.Rows.Count = 0 Then Return ""
            Return dtSaleOrder.Rows(0)("InternalNote") & ""
        End Get
        Set(ByVal value As String)
            If dtSaleOrder IsNot Nothing Then
                If dtSaleOrder.Rows.Count > 0 Then
                    dtSaleOrder.Rows(0)("InternalNote") = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 when no order is loaded; otherwise the column value is implicitly converted to
    ''' Integer.
    ''' </summary>
    Public ReadOnly Property iSaleOrderID() As Integer
        Get
            If dtSaleOrder Is Nothing Then Return 0
            If dtSaleOrder.Rows.Count = 0 Then Return 0
            Return dtSaleOrder.Rows(0)("SaleOrderID")
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Leaves the cache and sale-order tables unassigned, so the properties above fall back to
    ''' their empty or zero values.
    ''' </summary>
    Public Sub New()

        ' Initialize Components
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' dsReturn must contain tblSaleOrder with at least one row and must contain
    ''' tblSaleOrderDetail, otherwise the Rows(0) reads below throw.
    ''' </summary>
    Public Sub New(ByVal dsReturn As DataSet, ByVal IsExchange As Boolean)

        ' Initialize Components
        InitializeComponent()

        'setting table form cache
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtProductPrice = cSession.dsCache.Tables("tblProductPrice")
        dtInventory = cSession.dsCache.Tables("tblInventory")

        Me.ds = dsReturn
        ' Snapshots of the whole dataset and of the order header, taken before any editing.
        Me.dsTempCurrentData = Me.ds.Copy()

        dtSaleOrder = ds.Tables("tblSaleOrder")
        dtSaleOrderCopy = dtSaleOrder.Copy
        miSaleOrderID = dtSaleOrder.Rows(0)("SaleOrderID")
        miSaleOrderChannel = dtSaleOrder.Rows(0)("ChannelID")

        ' Channels not listed here, such as B2B, leave miApprovalForSaleOrderID at whatever value
        ' it already holds.
        Select Case miSaleOrderChannel
            Case SaleOrderChannel.Phone
                miApprovalForSaleOrderID = ApproveSaleOrder.B2B
            Case SaleOrderChannel.HomeService
                miApprovalForSaleOrderID = ApproveSaleOrder.CallCentre
            Case SaleOrderChannel.BroadbandService
                miApprovalForSaleOrderID = ApproveSaleOrder.ExternalCallCentre
            Case SaleOrderChannel.Internet
                miApprovalForSaleOrderID = ApproveSaleOrder.Internet
        End Select

        'Sale limit
        Dim edr() As DataRow
        ' Finds this order's channel in the dealer's channel list; the filter uses the integer
        ' value of the channel enum.
        edr = oWS.ChannelList(cSession.DealerCode).Tables(0).Select("ChannelID =" & CType(miSaleOrderChannel, Integer))
        If edr IsNot Nothing AndAlso edr.Length > 0 Then
            'save sale,margin limit first
            mdSaleLimit = IIf(IsDBNull(edr(0)("SaleLimit")), 0, edr(0)("SaleLimit"))
            mdMinimumMargin = IIf(IsDBNull(edr(0)("MinimumMargin")), 0, edr(0)("MinimumMargin"))
            mbIsCv2AvsMandetory = IIf(IsDBNull(edr(0)("bCv2AvsMandatory")), 0, edr(0)("bCv2AvsMandatory"))
            miCheckCreditTerms = IIf(IsDBNull(edr(0)("bCheckCreditTerms")), 0, edr(0)("bCheckCreditTerms"))
            Me.mbConnectionProofMandatory = False
        Else
            mdSaleLimit = 0
            mdMinimumMargin = 0
            mbIsCv2AvsMandetory = False
            Me.mbConnectionProofMandatory = False
        End If

        ' A null CustomerID becomes -1, so the customer lookup runs only for positive IDs. The
        ' lookup's first row is assumed to exist.
        iCustomerID = IIf(IsDBNull(dtSaleOrder.Rows(0)("CustomerID")), -1, dtSaleOrder.Rows(0)("CustomerID"))
        If iCustomerID > 0 Then
            ' The authentication header is attached to the service proxy before the customer call
            ' is made.
            Dim lcCalritroAuth As New ws.cCalritroAuthentication
            lcCalritroAuth.UserName = cSession.UserName
            lcCalritroAuth.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = lcCalritroAuth
            dsCustomerDetail = oWS.CustomerSearchSaleForID(iCustomerID, miCheckCreditTerms, cSession.DealerCode)
            drSaleCustomer = dsCustomerDetail.Tables(0).Rows(0)
        End If

        miStcockSiteID = dtSaleOrder.Rows(0)("SiteID")
        dtSaleOrderDetail = ds.Tables("tblSaleOrderDetail")

        ' The working copy of the lines gets a bDeleted byte column that defaults to 0, so lines
        ' can be flagged as deleted without removing their rows; dtSaleOrderDetail itself does not
        ' get this column.
        dtSaleOrderDetailsTemp = dtSaleOrderDetail.Copy
        'This new column marks the deleted line items
        Dim dcDeleteColumn As New DataColumn
        dcDeleteColumn.ColumnName = "bDeleted"

        dcDeleteColumn.DataType = Type.GetType("System.Byte")
        dcDeleteColumn.DefaultValue = 0
        dtSaleOrderDetailsTemp.Columns.Add(dcDeleteColumn)

        dtSaleOrderItem = ds.Tables("tblSaleOrderItem")
        dtConnection = ds.Tables("tblConnection")
        dtConnectionComponent = ds.Tables("tblConnectionComponent")

        ' The commission table is bound only for B2B orders.
        If miSaleOrderChannel = SaleOrderChannel.B2B Then
            dtConnectionComponentCommission = ds.Tables("tblConnectionComponentCommission")
        End If

        dtInsurance = ds.Tables("tblInsurance")
        dtProof = ds.Tables("tblProof")
        dtProofConnection = ds.Tables("tblProofConnection")
        dtProofCustomer = ds.Tables("tblProofCustomer")
        dtCreditCheck = ds.Tables("tblCreditCheck")
        dtCv2AvsCheckResult = ds.Tables("tblCv2AvsCheckResult")
        dtInventoryAudit = ds.Tables("tblInventoryAudit")
        dtInventoryAuditDetail = ds.Tables("tblInventoryAuditDetail")
        dtInventoryClone = ds.Tables("tblInventory")
        ' tblInventoryContainer is optional in the incoming dataset.
        If ds.Tables.Contains("tblInventoryContainer") Then
            dtInventoryContainer = ds.Tables("tblInventoryContainer")
        End If

        ' When the dataset has no tblInventory, an empty table with the cached inventory's schema
        ' takes its place, so later code always has a table with the right columns.
        If dtInventoryClone Is Nothing Then dtInventoryClone = dtInventory.Clone

        Me.mbEdit = True  ' True as we cannot create new sale in here and editing is earlier in Return
        ' mbLoadingOnly selects the loading branch in the Load handler, and bSaleReturn marks the
        ' base form as working on a return.
        mbLoadingOnly = True
        bSaleReturn = True
        bIsExchange = IsExchange

    End Sub
#Region "Form Load"

    ''' <summary>
    ''' IniSettings runs before OpenSaleOrder. Any exception raised in this handler is shown in a
    ''' message box and the form stays open.
    ''' </summary>
    Private Sub frmSaleReturnForChannel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Initialize all settings
            IniSettings()

            ' Create a new sale or open an existing one 
            OpenSaleOrder()
            Dim lSaleOrderStatus As SaleOrderStatus = dtSaleOrder.Rows(0)("SaleOrderStatusID")
            ' The constructor sets mbLoadingOnly, so returns opened through it take this branch.
            ' Inventory refresh and product validation run only when the view has lines.
            If mbLoadingOnly = True Then
                If dvSOD.Count > 0 Then

                    ' Later calls override earlier ones. Every button starts enabled, a fully
                    ' dispatched order disables the first four, and an unapproved or completed
                    ' order enables all five.
                    ChangeButtonState(True, True, True, True)

                    If lSaleOrderStatus = SaleOrderStatus.FullyDispatched Then
                        ChangeButtonState(False, False, False, False, True)

                    End If

                    If lSaleOrderStatus = SaleOrderStatus.UnapprovedOrder Or lSaleOrderStatus = SaleOrderStatus.CompletedOrder Then
                        ChangeButtonState(True, True, True, True, True)
                    End If
                    Me.RefreshInventoryDetails()
                    Me.ValidateAllUnavailableProducts(False, False)
                End If
                SetStatusCheckBoxes(False)
            Else
                SetStatusCheckBoxes(True)
            End If

            ToolStripContainer1.Visible = False
            If Not drSaleCustomer Is Nothing Then
                SaleCustomer(True, True, True) = drSaleCustomer
            End If
            ' Only current rows are counted, so deleted lines are ignored. With no positive
            ' quantity, the status, Cv2Avs, delivery, margin and customer controls are hidden and
            ' the heading shrinks to 90. The GP label stays visible only if the user holds right
            ' 79.
            If dtSaleOrderDetail.Select("Quantity > 0", Nothing, DataViewRowState.CurrentRows).Length <= 0 Then
                Me.pnlStatus.Visible = False
                Me.btnCv2AvsCheck.Visible = False
                Me.cmbDeliveryMethod.Enabled = False
                If Not UserRights(79) Then
                    Me.lblGP.Visible = False
                End If
                Me.lblMargin.Visible = False
                Me.pnlHeading.Height = 90
                Me.pnlCustomer.Visible = False
                Me.Panel2.Height = Me.pnlHeading.Height
            End If

            ' Statuses 1, 2, 3 and 14 are compared as numbers. For example, status 5 with
            ' completed validation hides the action buttons and moves the preview button into the
            ' complete-order slot. Status 3 without completed validation reaches
            ' SetActionButton(-1) instead.
            If dtSaleOrder.Rows(0)("SaleOrderStatusID") <> 1 AndAlso dtSaleOrder.Rows(0)("SaleOrderStatusID") <> 2 _
            AndAlso dtSaleOrder.Rows(0)("SaleOrderStatusID") <> 14 AndAlso dtSaleOrder.Rows(0)("SaleOrderStatusID") <> 3 _
            AndAlso dtSaleOrder.Rows(0)("OrderValidateID") = SaleOrderCommonStatus.Completed Then
                Me.btnCompleteOrder.Visible = False
                Me.btnPayment.Visible = False
                Me.btnNote.Visible = False
                Me.btnCancel.Visible = False
                Me.btnDesRefPreview.Location = Me.btnCompleteOrder.Location
                btnDesRefPreview.BringToFront()
            Else
                If dtSaleOrder.Rows(0)("SaleOrderStatusID") = 2 OrElse dtSaleOrder.Rows(0)("SaleOrderStatusID") = 14 OrElse _
                    (dtSaleOrder.Rows(0)("SaleOrderStatusID") = 3 AndAlso _
                     dtSaleOrder.Rows(0)("OrderValidateID") <> SaleOrderCommonStatus.Completed) Then
                    SetActionButton(-1)
                End If
            End If
            ' Not (status <> 1 And status <> 2) means status is 1 or 2, so type 2 orders in those
            ' statuses get the payment and note buttons back.
            If dtSaleOrder.Rows(0)("SaleOrderTypeID") = 2 AndAlso Not (dtSaleOrder.Rows(0)("SaleOrderStatusID") <> 1 AndAlso dtSaleOrder.Rows(0)("SaleOrderStatusID") <> 2) Then
                Me.btnPayment.Visible = True
                Me.btnNote.Visible = True
                Me.btnEditPORef.Visible = False
            End If
            ' Whatever the branches above did, the PO reference button ends up hidden and
            ' disabled.
            Me.btnEditPORef.Visible = False
            Me.btnEditPORef.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region

#Region "Initialize"

    ''' <summary>
    ''' -999999999 is the sentinel for "no single connection determined".
    ''' </summary>
    Private Sub btnEditAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditAll.Click
        Try
            Dim bAllowDiscount As Boolean
            Dim iConnectionID As Integer = -999999999
            Dim iConnectionDefinitionID As Integer = 0
            Dim iSaleOrderDetailID As Integer = 0
            Dim bIsConnectable As Boolean
            Dim lcurrencymanager As CurrencyManager = Me.BindingContext(dvSOD)
            Dim lDataRowView As DataRowView = lcurrencymanager.Current

            ' Discounts in the detail editor are allowed only when the logged-in employee passes
            ' the check for right 1037 at level 2.
            If frmUserRightsValidate.VerifyUserRight(1037, 2, cSession.LogedInEmployeeID) Then
                bAllowDiscount = True
            End If

            ' The row edited is the current row of dvSOD, as tracked by its currency manager.
            bIsConnectable = lDataRowView("bIsConnectable")
            iSaleOrderDetailID = lDataRowView("SaleOrderDetailID")

            If bIsConnectable Then
                Dim dr() As DataRow

                dr = dtConnectionComponent.Select("SaleOrderDetailID =" & iSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)

                ' The first component sets the candidate connection; a null MainConnectionID
                ' counts as 0. For example, components with MainConnectionID 10 and 10 give 10,
                ' while 10 and 12 reset to the sentinel and stop the loop. A line with no
                ' components also keeps the sentinel.
                For Each drData As DataRow In dr
                    If iConnectionID = -999999999 Then
                        iConnectionID = IIf(IsDBNull(drData("MainConnectionID")), 0, drData("MainConnectionID"))
                        iConnectionDefinitionID = drData("ConnectionDefinitionID")
                    Else
                        If iConnectionID <> IIf(IsDBNull(drData("MainConnectionID")), 0, drData("MainConnectionID")) OrElse iConnectionDefinitionID <> drData("ConnectionDefinitionID") Then
                            iConnectionID = -999999999
                            iConnectionDefinitionID = 0
                            Exit For
                        End If
                    End If
                Next

                If iConnectionID = -999999999 Then
                    Dim dsTemp As New DataSet
                    Dim drConn() As DataRow
                    drConn = dtConnectionComponent.Select("SaleOrderDetailID =" & iSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
                    For Each dr1 As DataRow In drConn
                        ' Merging the selected rows builds dsTemp from only the connections and
                        ' components linked to this line. The merged tables keep the source table
                        ' names that the dialog constructor looks up.
                        dsTemp.Merge(dtConnection.Select("ConnectionID =" & dr1("ConnectionID"), Nothing, DataViewRowState.CurrentRows))
                        dsTemp.Merge(dtConnectionComponent.Select("ConnectionID =" & dr1("ConnectionID"), Nothing, DataViewRowState.CurrentRows))
                    Next

                    Dim frm As New frmSelectConnection(dsTemp.Tables("tblConnection"), dsTemp.Tables("tblConnectionComponent"), dtProduct)
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.ShowDialog()

                    iConnectionID = frm.ConnectionID
                    iConnectionDefinitionID = frm.ConnectionDefinitionID
                    frm.Dispose()
                End If

                ' Leaves without editing when no connection or definition was chosen.
                ' Non-connectable lines skip this block and pass the sentinel and 0 to the editor.
                If iConnectionID = -999999999 Or iConnectionDefinitionID = 0 Then
                    Exit Sub
                End If
            End If
            Dim dsTempRowError As DataTable = Nothing
            ' The salesperson defaults to the logged-in employee when iSalePersonID is 0.
            Dim frmFinacialDetailEdit As New frmB2BFinancialDetailEdit(dsTempRowError, dtSaleOrderDetail, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, iConnectionID, iConnectionDefinitionID, iSaleOrderDetailID, dtProduct, bAllowDiscount, chkExcludeVat.Checked, bIsConnectable, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID))
            ' Show the form 
            frmFinacialDetailEdit.StartPosition = FormStartPosition.CenterScreen
            ' The editor receives this form as its owner.
            frmFinacialDetailEdit.CalritroOwner = Me
            frmFinacialDetailEdit.ShowDialog()
            frmFinacialDetailEdit.Dispose()

            'Call any method to recalculcate values here
            CalculateTotal()
            CalculateGP()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' B2B orders show only the combined edit button, while other channels show the separate
    ''' cash-back, item and cost editors. The Cv2Avs box is visible only when the channel requires
    ''' the check.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Me.Text = TranslateText(GetResourceString("frmSaleReturnForChannel_Text"))
            chkPO.Visible = False
            chkQuotation.Visible = False
            chkCv2Avs.Visible = mbIsCv2AvsMandetory
            chkTCRead.Visible = False
            'Button visibility
            If miSaleOrderChannel = SaleOrderChannel.B2B Then
                Me.btnEditCashBack.Visible = False
                Me.btnEditItem.Visible = False
                Me.btnEditCost.Visible = False
                Me.btnEditAll.Visible = True
            Else
                Me.btnEditCashBack.Visible = True
                Me.btnEditItem.Visible = True
                Me.btnEditCost.Visible = True
                Me.btnEditAll.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region

#Region "Right set up for return screen"

    ''' <summary>
    ''' Returns True when the session's employee function table has a row for FunctionID. If an
    ''' exception occurs, a message is shown and the function falls through to return False, the
    ''' Boolean default.
    ''' </summary>
    Private Function UserRights(ByVal FunctionID As Integer) As Boolean
        Try
            Dim dr() As DataRow
            dr = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & FunctionID)
            If dr.Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

End Class
