' Supports the purchase order form: it styles the detail grid, resolves a supplier ID from system
' setting 31 and the e-business process list, detects unsaved edits, sets the status check boxes
' and re-checks the server status before an action. HasChanged, PopulateStatusDisplay and
' CheckPOStatusBeforeAction all read the shared dsMain tables (PurchaseOrder, PurchaseOrderDetail,
' PurchaseOrderChannel, tblEventAudit), so dsMain must hold a loaded order before they run. The
' cached tables on cSession are read first, and the oWS web service is called only when a cached
' table or row is missing. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Math
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Calritro.View
Imports Calritro.View.Common
Imports BusinessLogic4
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports CalritroMail

#End Region


Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase
#Region "variable declarations"


    Private bCancelButtonClick As Boolean = False

    Dim strCompleteStatusIncomplete As String = mCommon.mstrIncompleteText
    Dim strCompleteStatusComplete As String = mCommon.mstrCompleteText
    Dim strCompleteStatusCancelled As String = mCommon.mstrConcelText
    Private bCreatedForSaleOrder As Boolean = False
    Private bUseSiteDetailsOnPO As Boolean = False
    Private mURL As String = ""
    ''' <summary>
    ''' Holds a {0} placeholder for the text that goes in front of "To Supplier".
    ''' </summary>
    Private strSendToSupplierLabelFormat As String = "{0} To Supplier"
    Private bEditPODate As Boolean = False
    Private bErrorNextRef As Boolean = False

    Sub GridColor()
        Try

            ' The decTotal column is left out of the editable colouring. The editable colour is
            ' applied first, then removed from these columns, so the order of the two calls
            ' matters.
            Dim strGridStyleExcludedCol() As String = {"decTotal"}
            ' Grid formatting
            mCommon.GridStylingSetEditableColor(dgvDetails)
            mCommon.GridStylingRemoveColumnColor(strGridStyleExcludedCol, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' There is no declared return type, so the Integer result is returned boxed as Object. It
    ''' reads the setting value as an EBusinessProcessID, then returns the SupplierID of that
    ''' process. As a side effect it fills dtTpointSuppilers.
    ''' </summary>
    Private Function GetTpointSupplierID()

        ' Despite its name this is an Integer. It is returned unchanged as 11 when no process rows
        ' are found.
        Dim strValue As Integer = 11
        Dim i As Integer = 0

        Dim dsEbusinessDataSet As DataSet

        ' Prefers the cached setting row with ID 31. It copies that row into a one-table DataSet
        ' through Clone and ImportRow, so later code can always read Tables(0). If the cache or
        ' the row is missing, it asks the web service instead.
        If Not cSession.SystemSettings Is Nothing Then
            Dim drs() As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 31")
            If drs.Length > 0 Then
                Dim newTable As DataTable = cSession.SystemSettings.Tables("tblSystemSetting").Clone()
                newTable.ImportRow(drs(0))
                dsEbusinessDataSet = New DataSet()
                dsEbusinessDataSet.Merge(newTable)
            Else
                dsEbusinessDataSet = oWS.SystemSettingList(31, DealerCode)
            End If

        Else
            dsEbusinessDataSet = oWS.SystemSettingList(31, DealerCode)
        End If

        If Not dsEbusinessDataSet.Tables(0) Is Nothing Then
            If dsEbusinessDataSet.Tables(0).Rows.Count > 0 Then
                ' Appending "" turns a DBNull Value into an empty string. Val then gives 0 for
                ' empty or non-numeric text, so i becomes 0 in those cases.
                i = Val(dsEbusinessDataSet.Tables(0).Rows(0).Item("Value") & "")
            End If
        End If


        If Not dsEbusinessDataSet Is Nothing Then
            If dsEbusinessDataSet.Tables(0).Rows.Count > 0 Then

                If Not cSession.EBusinessProcessList Is Nothing Then

                    ' Looks up the process with ID i in the cached list. The same
                    ' copy-into-a-DataSet step follows, with the web service list as the fallback.
                    Dim drEbuss() As DataRow = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EBusinessPRocessID = " & i.ToString())

                    If drEbuss.Length > 0 Then

                        Dim newTable As DataTable = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Clone()
                        newTable.ImportRow(drEbuss(0))
                        dsEbusinessDataSet = New DataSet()
                        dsEbusinessDataSet.Merge(newTable)

                    Else

                        dsEbusinessDataSet = oWS.EBusinessProcessListWithSupplierType(0, 9, DealerCode)

                    End If

                Else
                    dsEbusinessDataSet = oWS.EBusinessProcessListWithSupplierType(0, 9, DealerCode)
                End If


                ' Exposes whichever table was chosen. That is either the single cached row or the
                ' full list returned by the service.
                dtTpointSuppilers = dsEbusinessDataSet.Tables(0)

                ' Picks the process whose ID matches the setting. Example: setting Value "7" and a
                ' process 7 with SupplierID 42 gives 42.
                Dim drcol() As DataRow = dsEbusinessDataSet.Tables(0).Select("EBusinessProcessID=" & i)

                If drcol.Length > 0 Then
                    strValue = drcol(0).Item("SupplierID")
                Else

                    If Not dsEbusinessDataSet Is Nothing AndAlso dsEbusinessDataSet.Tables(0).Rows.Count > 0 Then
                        ' With no match, falls back to the first row's SupplierID, and a DBNull
                        ' there becomes 0.
                        strValue = IIf(IsDBNull(dsEbusinessDataSet.Tables(0).Rows(0).Item("SupplierID")), 0, dsEbusinessDataSet.Tables(0).Rows(0).Item("SupplierID"))
                    End If

                End If

            End If
        End If

        Return strValue
    End Function

#End Region

#Region "compare data"

    ''' <summary>
    ''' Detect that text boxes have changed to prompt user whether to save when closing or changing tab
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function HasChanged() As Boolean

        Dim dtPurchaseOrder As DataTable = dsMain.Tables("PurchaseOrder")
        Dim drPurchaseOrder As DataRow
        ' Added and modified detail rows are collected before the mode checks. Any one of them
        ' later marks the form as changed.
        Dim drAddDetail() As DataRow = dsMain.Tables("PurchaseOrderDetail").Select("", "", DataViewRowState.Added)
        Dim drModDetail() As DataRow = dsMain.Tables("PurchaseOrderDetail").Select("", "", DataViewRowState.ModifiedCurrent)

        Try

            ' A new order always counts as changed, while Start and View modes never do. Other
            ' modes fall through to a field-by-field comparison.
            If meMode = enumMode.Add Then
                Return True
            ElseIf meMode = enumMode.Start Or meMode = enumMode.View Then
                Return False
            End If

            ' Only the first PurchaseOrder row is compared. Object.Equals needs both type and
            ' value to match, so a DBNull column against an empty text box counts as a change.
            drPurchaseOrder = dtPurchaseOrder.Rows(0)
            If Not Object.Equals(drPurchaseOrder.Item("SiteID"), cmbIssuingSite.SelectedValue) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("SupplierID"), cmbSupplier.SelectedValue) Then Return True


            ' A non-numeric invoice address selection becomes 0, which skips the invoice site and
            ' country checks.
            Dim intAddressID As Integer = If(IsNumeric(cmbAddressInvoice.SelectedValue), CInt(cmbAddressInvoice.SelectedValue), 0)

            If intAddressID > 0 Then
                Dim drAddress() As DataRow = dsLookups.Tables("tblSite").Select("AddressID=" & intAddressID)
                ' The If yields 1, read as True, only when a site row with a non-null SiteID
                ' exists for the selected address.
                If If(drAddress Is Nothing OrElse drAddress.Length = 0 OrElse IsDBNull(drAddress(0).Item("SiteID")), 0, 1) Then
                    If Not Object.Equals(drPurchaseOrder.Item("InvoiceSiteID"), drAddress(0).Item("SiteID")) Then Return True
                    If Not Object.Equals(drPurchaseOrder.Item("CountryID"), drAddress(0).Item("CountryID")) Then Return True
                End If
            End If

            ' Delivery terms are compared only when something is selected, so an empty combo does
            ' not flag a change.
            If Not IsNothing(cmbDeliveryTerms.SelectedValue) Then
                If Not Object.Equals(drPurchaseOrder.Item("DeliveryTermsID"), cmbDeliveryTerms.SelectedValue) Then Return True
            End If
            If Not Object.Equals(drPurchaseOrder.Item("OrderDate"), dtpOrderDate.Value) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("ExpiryDate"), dtpExpiryDate.Value) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("ExpectedDeliveryDate"), dtpDeliveryDueDate.Value) Then Return True

            If Not Object.Equals(drPurchaseOrder.Item("Note"), txtNote.Text) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("ContactPerson"), txtContactPerson.Text) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("InternalNote"), txtNoteInternal.Text) Then Return True

            If Not Object.Equals(drPurchaseOrder.Item("SupplierAddress"), txtAddressSupplier.Text) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("InvoiceAddress"), txtAddressInvoice.Text) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("DeliveryAddress"), txtAddressDelivery.Text) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("ReceivingSiteID"), cmbReceivingSite.SelectedValue) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("bDeliveryCostAgreed"), chkDeliveryCostAgreed.Checked) Then Return True

            ' Delivery cost is compared only when the text parses as a number. Example: "12.50"
            ' becomes 12.5D and is compared against the stored value.
            If IsNumeric(txtDeliveryCost.Text) Then
                If Not Object.Equals(drPurchaseOrder.Item("DeliveryCost"), CDec(txtDeliveryCost.Text)) Then Return True
            End If

            ' POTax and POTotal come from outside this method. A recalculated total that differs
            ' from the stored one counts as a change even if no field was edited.
            If Not Object.Equals(drPurchaseOrder.Item("TotalTaxAmount"), POTax) Then Return True
            If Not Object.Equals(drPurchaseOrder.Item("TotalAmount"), POTotal) Then Return True
            If drAddDetail.Length > 0 Then Return True
            If drModDetail.Length > 0 Then Return True
            ' new channel scan
            For Each drChannel As DataRow In dsLookups.Tables("tblChannel").Rows

                ' This relies on the checked list box items being in the same order as the rows of
                ' tblChannel.
                Dim intOriginalIndex As Integer = dsLookups.Tables("tblChannel").Rows.IndexOf(drChannel)
                Dim drChannels() As DataRow = dsMain.Tables("PurchaseOrderChannel").Select("ChannelID = " & drChannel.Item("ChannelID").ToString())
                ' newly added
                If chklbChannels.GetItemChecked(intOriginalIndex) Then
                    If drChannels.Length = 0 Then
                        Return True
                    End If
                Else
                    If drChannels.Length = 1 Then
                        Return True
                    End If
                End If
            Next

            Return False

        Catch ex As Exception
            ' On any error the form is reported as changed, so the caller will still offer to
            ' save.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return True
        End Try

    End Function
#End Region

#Region "Constructors"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Stores the order ID for later loading. CheckPOStatusBeforeAction only queries the server
    ''' when this ID is above 0.
    ''' </summary>
    Public Sub New(ByVal PurchaseOrderID As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        iPurchaseOrderID = PurchaseOrderID

    End Sub

#End Region

#Region "wsi-supplierwebservice"


    ''' <summary>
    ''' One integration proxy is created for each form instance, as a field initializer.
    ''' </summary>
    Dim owInt As New wsi.wsIntegration
    Private bVirtualSite As Boolean = False

    Private mbVATRule As Boolean = False


#End Region

#Region "status"

#Region "PopulateStatusDisplay"
    ''' <summary>
    ''' Populates the status display
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateStatusDisplay()
        Try
            ' The Approved box checks for any audit event of type 2 and then looks at the current
            ' OrderStatusTypeID. Status 16 gives Indeterminate, 5 gives Unchecked, and anything
            ' else gives Checked.
            Dim drSentSupplier() As DataRow = dsMain.Tables("tblEventAudit").Select("OrderStatusTypeID=2")  'approved

            If drSentSupplier.Length > 0 Then 'date has been approved
                If OrderStatusTypeID = 16 Then
                    chkStatusApproved.CheckState = CheckState.Indeterminate
                ElseIf OrderStatusTypeID = 5 Then
                    chkStatusApproved.CheckState = CheckState.Unchecked
                Else
                    chkStatusApproved.CheckState = CheckState.Checked
                End If
            Else
                chkStatusApproved.CheckState = CheckState.Unchecked
            End If

            ' A rejected order reuses the Approved box. It is relabelled, forced to Checked, and
            ' the Reject item is taken out of the Action menu.
            If bIsRejected Then
                chkStatusApproved.Text = "Rejected"
                chkStatusApproved.CheckState = CheckState.Checked
                tssbAction.DropDownItems.Remove(tsmiReject)
            Else
                chkStatusApproved.Text = "Approved"
            End If

            ' Each box's Tag keeps the state set here, so it records what the box showed when the
            ' display was filled.
            chkStatusApproved.Tag = chkStatusApproved.CheckState

            ' sent to supplier
            Dim drSupplied() As DataRow = dsMain.Tables("tblEventAudit").Select("OrderStatusTypeID=3")  'sent

            If drSupplied.Length > 0 Then
                ' Needs both a sent audit event and a current PurchaseOrderStatusID of 3 or 4. An
                ' audit event alone leaves the box unchecked.
                If dsMain.Tables("PurchaseOrder").Select("PurchaseOrderStatusID in (3,4)").Length > 0 Then ' sent,  supplier responded
                    chkStatusSentToSupplier.CheckState = CheckState.Checked
                Else
                    chkStatusSentToSupplier.CheckState = CheckState.Unchecked
                End If
            Else
                chkStatusSentToSupplier.CheckState = CheckState.Unchecked
            End If

            chkStatusSentToSupplier.Tag = chkStatusSentToSupplier.CheckState

            ' Called after the Sent box and its Tag are set.
            ChangeStatusForSupplier()
            ' supplier responded
            Dim drSupplierResponded() As DataRow = dsMain.Tables("tblEventAudit").Select("OrderStatusTypeID=4")  'supplier responded

            If drSupplierResponded.Length > 0 Then
                If dsMain.Tables("PurchaseOrder").Select("PurchaseOrderStatusID =4").Length > 0 Then ' supplier responded
                    chkStatusSupplierResponded.CheckState = CheckState.Checked
                Else
                    chkStatusSupplierResponded.CheckState = CheckState.Unchecked
                End If
            Else
                chkStatusSupplierResponded.CheckState = CheckState.Unchecked
            End If

            chkStatusSupplierResponded.Tag = chkStatusSupplierResponded.CheckState

            ' The Received box follows the current status directly: 8 gives Indeterminate, 9 gives
            ' Checked, and anything else gives Unchecked.
            If OrderStatusTypeID = 8 Then
                chkStatusReceived.CheckState = CheckState.Indeterminate
            ElseIf OrderStatusTypeID = 9 Then
                chkStatusReceived.CheckState = CheckState.Checked
            Else
                chkStatusReceived.CheckState = CheckState.Unchecked
            End If

            chkStatusReceived.Tag = chkStatusReceived.CheckState

            If OrderStatusTypeID = 12 Then
                ' For status 12, the Received box instead follows the latest event of type 8 or 9
                ' by EventAuditID. Example: an 8 at ID 100 and a 9 at ID 120 gives Checked.
                Dim drTmps() As DataRow = dsMain.Tables("tblEventAudit").Select("OrderStatusTypeID=8 OR OrderStatusTypeID=9", "EventAuditID DESC")

                If drTmps.Length > 0 Then
                    If drTmps(0).Item("OrderStatusTypeID") = 8 Then
                        chkStatusReceived.CheckState = CheckState.Indeterminate
                    ElseIf drTmps(0).Item("OrderStatusTypeID") = 9 Then
                        chkStatusReceived.CheckState = CheckState.Checked
                    End If
                Else
                    chkStatusReceived.CheckState = CheckState.Unchecked
                End If

                chkStatusReceived.Tag = chkStatusReceived.CheckState
            End If

            ' Settled is always shown unchecked here, whatever the order's status.
            chkStatusSettled.CheckState = CheckState.Unchecked
            chkStatusSettled.Tag = chkStatusSettled.CheckState

            ' Colouring runs last, after every box state has been set.
            mCommon.SetSubStatusCheckBoxColour(pnlStatusDisplay)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Checks that purchase order has not been updated status since purchase order has been loaded
    ''' </summary>
    ''' <param name="intNextStatus">Next PurchaseOrderStatusTypeID</param>
    ''' <returns>[true] if purchase order has not been updated</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function CheckPOStatusBeforeAction(ByVal intNextStatus As Integer) As Boolean
        Try
            Dim bReturn As Boolean = True


            If iPurchaseOrderID > 0 Then
                ' Takes the first history row as the server's current status and compares it with
                ' the status the form loaded.
                Dim ds As DataSet = oWS.HistoryList(5, iPurchaseOrderID, DealerCode)

                If ds.Tables(0).Rows.Count > 0 Then
                    Dim dr As DataRow = ds.Tables(0).Rows(0)

                    If OrderStatusTypeID <> dr("OrderStatusTypeID") Then
                        ' The next-status rules apply only when the server status differs from the
                        ' loaded one. When both match, the action is allowed.
                        Select Case intNextStatus
                            Case lstPOStatusType("Pending Authorisation"), lstPOStatusType("Authorised"), lstPOStatusType("Modified"), lstPOStatusType("Sent"), lstPOStatusType("Response Received"), lstPOStatusType("Finalised"), lstPOStatusType("Cancelled")
                                ' For these actions, the action is blocked if the server shows
                                ' Cancelled, Finalised, Closed, Fully Received or Partially
                                ' Received.
                                If dr("OrderStatusTypeID") = lstPOStatusType("Cancelled") Or dr("OrderStatusTypeID") = lstPOStatusType("Finalised") _
                                 Or dr("OrderStatusTypeID") = lstPOStatusType("Closed") Or dr("OrderStatusTypeID") = lstPOStatusType("Fully Received") Or dr("OrderStatusTypeID") = lstPOStatusType("Partially Received") Then
                                    Dim strMessage As String = "Modifications are not allowed since purchase order is '" & dr("OrderStatusType") & "'"
                                    mCommon.MsgBox(strMessage, MsgBoxStyle.Exclamation, "calritro connect")

                                    ' Reloads the order and its lookups. The mode is then set from
                                    ' the reloaded status: View for final states, Edit otherwise.
                                    LoadPurchaseOrder()
                                    PopulateLookups(False)

                                    Dim intOrderStatusTypeID As Integer = dsMain.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID")

                                    Select Case intOrderStatusTypeID
                                        Case lstPOStatusType("Error"), lstPOStatusType("Cancelled"), lstPOStatusType("Finalised"), lstPOStatusType("Closed"), lstPOStatusType("Fully Received"), lstPOStatusType("Partially Received")
                                            ' can not modify 
                                            eMode = enumMode.View
                                        Case Else
                                            eMode = enumMode.Edit
                                    End Select

                                    Return False
                                End If

                            ' Closing is blocked only when the server already shows Cancelled or
                            ' Closed, so a received or finalised order can still be closed.
                            Case lstPOStatusType("Closed")
                                If dr("OrderStatusTypeID") = lstPOStatusType("Cancelled") Or dr("OrderStatusTypeID") = lstPOStatusType("Closed") Then

                                    Dim strMessage As String = "Modifications are not allowed since purchase order is '" & dr("OrderStatusType") & "'"
                                    mCommon.MsgBox(strMessage, MsgBoxStyle.Exclamation, "calritro connect")

                                    LoadPurchaseOrder()
                                    PopulateLookups(False)

                                    Dim intOrderStatusTypeID As Integer = dsMain.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID")

                                    Select Case intOrderStatusTypeID
                                        Case lstPOStatusType("Error"), lstPOStatusType("Cancelled"), lstPOStatusType("Finalised"), lstPOStatusType("Closed"), lstPOStatusType("Fully Received"), lstPOStatusType("Partially Received")
                                            ' can not modify 
                                            eMode = enumMode.View
                                        Case Else
                                            eMode = enumMode.Edit
                                    End Select

                                    Return False
                                End If

                        End Select
                    End If
                End If
            End If

            ' New orders (ID 0), an empty history, and next statuses not listed above all pass. An
            ' exception shows the message and returns the Boolean default, False.
            Return True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region


#Region "grand totals calculation"

    ''' <summary>
    ''' Adds POTotal and POTax and shows the sum with the currency symbol in front. Example: 100
    ''' plus 20.5 shows as "120.50" after the symbol, and N2 adds group separators for the current
    ''' culture.
    ''' </summary>
    Private Sub CalculateGrandTotal()
        ' Totals
        Try
            Dim decGrand As Decimal
            decGrand = POTotal + POTax
            lblTotalGrand.Text = cSession.CurrencySymbol & decGrand.ToString("N2")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
