' Backs the goods-received-note form: it fills the header from a purchase order already loaded
' into mdsPurchaseOrder and from web-service lookups, then loads the receivable product lines into
' the grid. CreateNewGRNForOutstanding needs iPurchaseOrderID and mdsPurchaseOrder set first. It
' authenticates the shared Common.oWS proxy, fills the labels and reservation details, and calls
' LoadGRNDetail last, because that method reads the IDs and supplier tag set here. Undo reverses
' this: it zeroes the IDs, calls ClearValues, releases the datasets and returns to mode 1 through
' ChangeMode. Each method catches its own exceptions and shows them in a message box instead of
' passing them to the caller.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports Salestar.Extension.Extender
Imports System.Windows.Forms.ToolStripSeparator

Partial Public Class frmGRN
    Inherits frmBase

#Region "Member Variables"


#End Region

#Region "Custom Methods"

    ''' <summary>
    ''' Returns True only once the employee lookup succeeds. An early exit leaves the result at the
    ''' Boolean default of False.
    ''' </summary>
    Private Function CreateNewGRNForOutstanding() As Boolean
        Dim ws As Calritro.View.Common.ws.cSalestarAuthentication
        Dim dsTemp1 As DataSet
        Dim dsTemp2 As DataSet
        Dim dsTemp3 As DataSet
        Dim dsTemp4 As DataSet
        Try
            ' With no purchase order selected, nothing is loaded and the function returns False.
            If iPurchaseOrderID = 0 Then
                Exit Try
            End If

            ' Only the first row of this site list is used later, to fill and tag lblReceivedAt.
            dsTemp3 = Common.oWS.SiteList(mCommon.LogedInSiteID, cSession.DealerCode)

            ' The session credentials are placed on the shared proxy, so this call and every later
            ' call through Common.oWS send them.
            ws = New Calritro.View.Common.ws.cSalestarAuthentication
            Try
                ws.UserName = cSession.UserName
                ws.Password = cSession.Password

                Common.oWS.cSalestarAuthenticationValue = ws
                dsTemp1 = Common.oWS.GetEmployee(mCommon.LogedInEmployeeID, cSession.DealerCode)
                CreateNewGRNForOutstanding = True

            Catch SoapException As System.Web.Services.Protocols.SoapException
                If SoapException.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf SoapException.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                CreateNewGRNForOutstanding = False
                Exit Function
            Catch ex As Exception
                Throw ex
            End Try


            ReceivingSite = Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("ReceivingSiteID")
            ' The finalised flag is True only for status IDs 6 and 8. Because Or is used rather
            ' than OrElse, both comparisons are always evaluated.
            IsStatusFinalised = If(Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID") = 6 Or _
                Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID") = 8, True, False)
            iPurchaseOrderStatusTypeID = CInt(Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID"))
            lblPO.Tag = iPurchaseOrderID
            lblPO.Text = Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("Reference")
            ' Only positive IDs take this path. The last-updated date falls back to InsertedTime
            ' when UpdatedTime is null.
            If iPurchaseOrderID > 0 Then
                dPOLastUpdatedDate = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("UpdatedTime")), Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("InsertedTime"), Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("UpdatedTime"))
            End If

            'get supplier
            lblSupplier.Tag = Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("SupplierID")
            dsTemp2 = Common.oWS.SupplierList(lblSupplier.Tag, cSession.DealerCode)
            ' A positive order uses its stored VAT flag, with null read as False. Otherwise the
            ' supplier ID goes to the other ExcludeVATSettings overload.
            If iPurchaseOrderID > 0 Then
                Dim tempbool As Boolean = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("bVATNotApplicable")), False, Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("bVATNotApplicable"))
                ExcludeVATSettings(tempbool)
            Else
                ExcludeVATSettings(CInt(lblSupplier.Tag))
            End If
            ' An empty supplier list throws here, and the outer handler reports it.
            lblSupplier.Text = dsTemp2.Tables(0).Rows(0).Item("Name")
            ' A null expected date blanks the label and unchecks the picker. Otherwise the label
            ' shows the date as dd/MMM/yyyy and the picker holds the same value, checked.
            If IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ExpectedDeliveryDate")) Then
                lblExpectedDate.Text = ""
                Me.dtpExpectedDate.Checked = False
            Else
                lblExpectedDate.Text = Strings.Format(Convert.ToDateTime(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ExpectedDeliveryDate")), "dd/MMM/yyyy")
                Me.dtpExpectedDate.Value = Convert.ToDateTime(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ExpectedDeliveryDate"))
                Me.dtpExpectedDate.Checked = True
            End If
            lblOrderStatus.Text = Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("OrderStatus")
            ' Both notes appear twice: in these labels and in the editable text boxes set just
            ' below.
            lblPONote.Text = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("Note")), "", Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("Note"))
            lblPOInternalNote.Text = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("InternalNote")), "", Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("InternalNote"))

            txtPONote.Text = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("Note")), "", Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("Note"))
            txtPOInternalNote.Text = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("InternalNote")), "", Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("InternalNote"))

            ' A new GRN starts showing nothing received and a zero value in the session currency.
            lblReceivedProducts.Text = mCommon.TranslateText("<None received>", "")
            lblReceivedValue.Text = cSession.CurrencySymbol & "0.00"
            lblReceivedAt.Text = dsTemp3.Tables("tblSite").Rows(0).Item("Name")
            lblReceivedAt.Tag = dsTemp3.Tables("tblSite").Rows(0).Item("SiteID")
            lblEmployee.Text = dsTemp1.Tables("tblEmployee").Rows(0).Item("FullName")
            lblEmployee.Tag = dsTemp1.Tables("tblEmployee").Rows(0).Item("EmployeeID")

            ' The link label gets text only when at least one GRN already exists for this order,
            ' so an order without GRNs shows no link.
            dsTemp4 = Common.oWS.PurchaseOrderGRNList(iPurchaseOrderID, cSession.DealerCode)

            If dsTemp4.Tables(0).Rows.Count > 0 Then
                llblExistingGRN.Text = mCommon.TranslateText("Existing GRNs for:", "") & " " & lblPO.Text
            Else
                llblExistingGRN.Text = ""
            End If

            ' Null reservation fields become False or empty before EnableReservedDetails applies
            ' them to the controls.
            bPOReserved = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("bReservedForGRN")), False, Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("bReservedForGRN"))
            lblReservedBy.Text = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ReservedEmployee")), "", Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ReservedEmployee"))
            txtReservedComment.Text = IIf(IsDBNull(Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ReserveComments")), "", Me.mdsPurchaseOrder.Tables(0).Rows(0).Item("ReserveComments"))
            EnableReservedDetails()

            IsInternalReceive = False

            ' This must come last: LoadGRNDetail uses iPurchaseOrderID and the lblSupplier.Tag set
            ' above.
            LoadGRNDetail()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Only the non-internal case sets a caption; when bIsInternalReceive is True, lblOrder keeps
    ''' its current text.
    ''' </summary>
    Private Function SetReleventLableNames()
        Try
            Select Case bIsInternalReceive
                Case True
                Case Else
                    lblOrder.Text = "Purchase Order :"
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub ClearValues()
        Try
            Dim c As Control
            For Each c In pnlMain.Controls
                If c.GetType() = GetType(Label) Then
                    ' Because of Option Compare Text, these name matches ignore case.
                    Select Case c.Name
                        Case "lblReference", "lblReceivedAt", "lblSupplier", "lblPONote", "lblPOInternalNote", "lblPO", _
                        "lblOrderStatus", "lblPONote", "lblEmployee", "lblReceivedProducts", "lblReceivedValue", "lblExpectedDate", "lblNetAmount", "lblTotalTax"

                            c.Text = ""
                            c.Tag = Nothing
                    End Select
                End If
                ' This exact type test does not match subclasses, so CurrencyTextBox controls are
                ' handled by their own branch below, which also makes them read-only.
                If c.GetType() = GetType(TextBox) Then
                    c.Text = ""
                    c.Tag = Nothing
                End If
                ' Date pickers are reset to the current time, not emptied.
                If c.GetType() = GetType(DateTimePicker) Then CType(c, DateTimePicker).Value = Now
                Console.WriteLine(c.Name)
                If c.GetType() = GetType(CurrencyTextBox) Then
                    c.Text = ""
                    c.Tag = Nothing
                    CType(c, TextBox).ReadOnly = True
                End If
            Next
            ' In the product panel, the summary labels get their starting values rather than
            ' blanks: "<None received>" and zero amounts in the session currency.
            For Each c In pnlProducts.Controls
                If c.GetType() = GetType(Label) Then
                    Select Case c.Name
                        Case "lblReceivedProducts"
                            c.Text = mCommon.TranslateText("<None received>", "")
                        Case "lblReceivedValue", "lblNetAmount", "lblTotalTax"
                            c.Text = cSession.CurrencySymbol & "0.00"
                    End Select
                End If
                If c.GetType() = GetType(TextBox) Then
                    c.Text = ""
                    c.Tag = Nothing
                End If
                If c.GetType() = GetType(DateTimePicker) Then CType(c, DateTimePicker).Value = Now
                ' Check boxes are handled only in the product panel.
                If c.GetType() = GetType(CheckBox) Then CType(c, CheckBox).Checked = False
            Next
            For Each c In pnlAdvance.Controls
                If c.GetType() = GetType(Label) Then
                    Select Case c.Name
                        Case "lblEmployee", "lblExpectedDate"
                            c.Text = ""
                            c.Tag = Nothing
                    End Select
                End If
                If c.GetType() = GetType(TextBox) Then
                    c.Text = ""
                    c.Tag = Nothing
                End If
                If c.GetType() = GetType(DateTimePicker) Then CType(c, DateTimePicker).Value = Now
            Next
            For Each c In pnlInvoice.Controls
                If c.GetType() = GetType(TextBox) Then
                    c.Text = ""
                    c.Tag = Nothing
                End If
                If c.GetType() = GetType(DateTimePicker) Then CType(c, DateTimePicker).Value = Now
            Next
            For Each c In pnlPONotes.Controls
                If c.GetType() = GetType(TextBox) Then
                    c.Text = ""
                    c.Tag = Nothing
                End If
                If c.GetType() = GetType(DateTimePicker) Then CType(c, DateTimePicker).Value = Now
            Next

            lblReceivedValue.GetType()
            llblExistingGRN.Text = ""

            Me.lblGRNStatus.Text = ""

            ' After clearing, the form counts as saved, with no finalise or completion pending.
            bIsSaved = True
            bSetFinalise = False
            Me.bCurrentCompleteFlag = False

            tsNew.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Text boxes are locked by ReadOnly, so they can still be selected and copied; pickers and the
    ''' check box are disabled outright.
    ''' </summary>
    Private Sub EnableDataEntryFields(ByVal bEnable As Boolean)
        Try
            txtDeliveryRef.ReadOnly = Not bEnable
            txtGRNNote.ReadOnly = Not bEnable
            Me.txtInvoiceNo.ReadOnly = Not bEnable
            Me.txtCourier.ReadOnly = Not bEnable
            Me.lblCourierTrackingNos.ReadOnly = Not bEnable
            Me.txtScanItem.ReadOnly = Not bEnable

            dtpReceived.Enabled = bEnable
            dtpDespatchedDate.Enabled = bEnable
            dtpExpectedDate.Enabled = bEnable
            chkAllProducts.Enabled = bEnable
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The IDs are zeroed before ClearValues, and the grid is unbound before its datasets are
    ''' dropped. ChangeMode then rebuilds the screen for mode 1.
    ''' </summary>
    Private Function Undo()
        Try
            iPurchaseOrderID = 0
            iGRNID = 0
            iDespatchID = 0

            ClearValues()

            dgvDetails.DataSource = Nothing

            mdsReceivedGoods = Nothing
            mdsGRN = Nothing
            mdsPurchaseOrder = Nothing
            mdsReceivableProduct = Nothing
            mdsProductSiteContainer = Nothing

            iCurrentMode = 1
            Call ChangeMode()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the product lines for the current GRN and order, computes line totals, and seeds
    ''' iNewTempPODetailID for rows added later.
    ''' </summary>
    Private Sub LoadGRNDetail()
        Dim r As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim bTest As Boolean

        Try
            mdsReceivableProduct = New DataSet
            ' The service result is merged into a new DataSet, so rows from an earlier load are
            ' discarded.
            mdsReceivableProduct.Merge(Common.oWS.GRNReceivableProductList(iGRNID, True, iPurchaseOrderID, lblSupplier.Tag, cSession.DealerCode))
            For Each r In mdsReceivableProduct.Tables("tblProductList").Rows
                ' Each row is first passed to CalculateOutstanding. Total then uses the received
                ' price, or the list price when that is null; for example, 3 received with no
                ' received price at 2.50 gives 7.50.
                CalculateOutstanding(r)
                If r("PriceReceived") Is DBNull.Value Then
                    r("Total") = r("QTYReceived") * r("ProductPrice")
                Else
                    r("Total") = r("QTYReceived") * r("PriceReceived")
                End If
            Next

            ' These working tables are filled by merging, so they hold their own rows, separate
            ' from the dataset tables the grid is bound to.
            mdtGRNDetail = New DataTable
            mdtGRNDetail.Merge(mdsReceivableProduct.Tables("tblGRNDetail"))
            mdtProductList = New DataTable
            mdtProductList.Merge(mdsReceivableProduct.Tables("tblProductList"))

            ' j becomes the lowest GRNDetailID and i the highest. The seed always ends up below
            ' every existing ID. For IDs 5 and 12 it is -12-100 = -112. For IDs -3 and 7 it is
            ' -3-100 = -103. With no rows it is -1.
            If mdsReceivableProduct.Tables("tblGRNDetail").Rows.Count > 0 Then
                j = mdsReceivableProduct.Tables("tblGRNDetail").Rows(0).Item("GRNDetailID")
                i = mdsReceivableProduct.Tables("tblGRNDetail").Rows(0).Item("GRNDetailID")
                For Each r In mdsReceivableProduct.Tables("tblGRNDetail").Rows
                    If j > r("GRNDetailID") Then j = r("GRNDetailID")
                    If i < r("GRNDetailID") Then i = r("GRNDetailID")
                Next
                If j > 0 Then
                    iNewTempPODetailID = (-1 * i) - 100
                Else
                    iNewTempPODetailID = (j - 100)
                End If
            Else
                iNewTempPODetailID = -1
            End If

            ' The grid view is taken from the dataset table, so totals computed above show there,
            ' not from the mdtProductList copy.
            dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView
            BindProductGrid(True)
            ColourGridRows()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
