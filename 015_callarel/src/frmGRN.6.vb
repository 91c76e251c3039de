' Runs the goods received note (GRN) screen: scanning items, filtering the product grid, adding
' products, receiving from a file, printing labels, and creating, opening or switching the mode of
' a GRN. The receivable product dataset and its tblProductList table are shared by the grid and by
' every child dialog opened here. After each dialog closes, the grid is rebound or its quantities
' reset, then its rows are recoloured. The purchase order dataset is fetched the first time a
' dialog needs it and reused afterwards. Callers set iCurrentMode before calling ChangeMode, which
' then enables or disables the buttons for that mode.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports VB = Microsoft.VisualBasic
Imports System.Linq
Partial Public Class frmGRN
  Inherits callarel.frmBase

#Region "Members"

#End Region


#Region "EventHandlers"
  ''' <summary>
  ''' Pressing Enter in the scan box looks up the typed code in the receivable product list and
  ''' opens the simple receive dialog for it.
  ''' </summary>
  Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
    Try
      If e.KeyCode = Keys.Enter Then
        ' With no product list, an empty list or blank text, the key is marked handled and nothing
        ' opens. Option Compare Text makes the blank-text test case-insensitive.
        If mdsReceivableProduct Is Nothing OrElse mdsReceivableProduct.Tables("tblProductList") Is Nothing OrElse mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 OrElse txtScanItem.Text.Trim = "" Then
          e.Handled = True
          Exit Sub
        End If

        Dim f As New frmReceiveSimple(txtScanItem.Text.Trim, -1, mdsReceivableProduct)
        ' When the search finds nothing, the text is selected so the next scan overwrites it
        ' instead of being appended.
        If f.SearchProduct = True Then
          f.CalritroOwner = Me
          f.iCurrentGRNID = iGRNID
          f.StartPosition = FormStartPosition.CenterScreen

          ' The purchase order is fetched only when not yet loaded, then kept in mdsPurchaseOrder
          ' for later dialogs and for the receive-from-file path.
          If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
            mdsPurchaseOrder = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
          End If
          f.DSPurchaseOrder = mdsPurchaseOrder

          f.ShowDialog()
          f.Dispose()
          ' Order quantities are reset after the dialog closes so the grid shows anything received
          ' in it.
          SetOrderQTY()
        Else
          txtScanItem.SelectAll()
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  ''' <summary>
  ''' Switches the grid between only rows that have received stock and the full product list. It
  ''' returns early when there is no dataset or the list is empty.
  ''' </summary>
  Private Sub chkAllProducts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllProducts.CheckedChanged
    Try
      If IsNothing(mdsReceivableProduct) = True Then
        Exit Sub
      End If
      If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
        Exit Sub
      Else
        If chkAllProducts.Checked = True Then
          ' The filter keeps rows whose QTYReceived is above zero, so rows with 0 and 3 received
          ' show only the row with 3. CurrentRows leaves out deleted rows.
          dvData = New DataView(mdsReceivableProduct.Tables("tblProductList"), "QTYReceived > 0", "", DataViewRowState.CurrentRows)
          BindProductGrid(True)
          ' Row colours are reapplied after every rebind in both branches.
          ColourGridRows()
        Else
          dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView
          BindProductGrid(True)
          ColourGridRows()
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  Private Sub dgvDetails_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.SelectionChanged
    Try
      ' Any pending over-receive count is dropped whenever the user moves to another grid row.
      ' Errors here are ignored.
      iOverReceivesToReturnPool = 0
    Catch ex As Exception

    End Try
  End Sub
  Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
    Try
      ' The rights flag is cleared before the product search dialog opens.
      bHasRights = False
      Dim f As New frmProductSearchForGRN(mdsReceivableProduct, iPurchaseOrderID, iGRNID, lblSupplier.Tag, lblSupplier.Text)
      f.CalritroOwner = Me
      f.StartPosition = FormStartPosition.CenterScreen
      f.ShowDialog()
      f.Dispose()
      ' The grid is rebound, recoloured and the file button re-evaluated, because the dialog may
      ' have added products to the shared list.
      BindProductGrid(True)
      ColourGridRows()
      EnableReceiveFromFile()
      ' Scrolls to and selects the last row of the grid.
      SelectLastRowOfProductGrid()

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
    Try
      ' Sorting reorders the rows, so the colours are applied again.
      ColourGridRows()
    Catch ex As Exception

    End Try
  End Sub
  Private Sub btnReceiveFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceiveFromFile.Click
    Try
      ' Receiving from a file needs at least one product row in the grid.
      If dgvDetails.Rows.Count = 0 Then
        MessageBox.Show("Please select products", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
      End If

      ' Site locations come from the cached dataset if present, otherwise from the web service.
      ' Either way they are merged into a local dataset before the search.
      Dim ds As New DataSet
      If mdsLocation Is Nothing Then
        ds.Merge(Common.oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode))
      Else
        ds.Merge(mdsLocation)
      End If
      ' A location flagged isDefaultGRNReceive = 1 must exist. Without one the file import is
      ' refused with a message.
      Dim findDefault() As DataRow = ds.Tables("tblLocation").Select("isDefaultGRNReceive = 1")
      If findDefault.Length = 0 Then
        MessageBox.Show("Default GRN receive location is not defined for the site." & vbNewLine & "Item cannot be receive from the file.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
      End If

      ' The dialog is given the shared product dataset plus the GRN, purchase order, supplier,
      ' courier, reference, note and invoice number from this form.
      Dim fItemFromFile As New frmReceiveItemFromFile(mdsReceivableProduct)
      fItemFromFile.CalritroOwner = Me
      fItemFromFile.iCurrentSupplierID = lblSupplier.Tag
      fItemFromFile.strCurrentSupplierName = lblSupplier.Text
      fItemFromFile.StartPosition = FormStartPosition.CenterScreen
      fItemFromFile.iCurrentGRNID = iGRNID
      fItemFromFile.iCurrentPOID = iPurchaseOrderID
      fItemFromFile.iCurrentSupplierID = lblSupplier.Tag
      fItemFromFile.iCurrentSupplier = lblSupplier.Text
      If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
        mdsPurchaseOrder = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
      End If
      fItemFromFile.DSPurchaseOrder = mdsPurchaseOrder
      fItemFromFile.DSSystemSetting = cSession.SystemSettings
      ' The courier id is taken from txtCourier.Tag. It falls back to -1 when the tag is DBNull or
      ' Nothing.
      If Not IsDBNull(txtCourier.Tag) = True Then
        fItemFromFile.Courierid = IIf(txtCourier.Tag Is Nothing, -1, txtCourier.Tag)
      Else
        fItemFromFile.Courierid = -1
      End If
      fItemFromFile.GRNreference = lblReference.Text
      fItemFromFile.Note = txtGRNNote.Text
      fItemFromFile.InvoiceNumber = txtInvoiceNo.Text
      fItemFromFile.ShowDialog()
      fItemFromFile.Dispose()
      ' After the import, quantities, row colours and the total are refreshed in that order.
      SetOrderQTY()
      ColourGridRows()
      CalculateTotal()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  ''' <summary>
  ''' Opens label printing for the receivable products, passing the GRN reference and received date.
  ''' Nothing happens when the dataset has not been loaded.
  ''' </summary>
  Private Sub btnLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabels.Click
    Try
      If mdsReceivableProduct Is Nothing = False Then
        Dim f As New frmLabelPrinting(mdsReceivableProduct)
        f.CalritroOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.GRNReference = lblReference.Text.Trim
        f.GRNDate = dtpReceived.Value
        f.ShowDialog()
        f.Dispose()
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
#End Region

#Region "Methods"

  ''' <summary>
  ''' Builds the header for a new GRN. One blank row is added to the tblGRN table returned by
  ''' GRNList(-1). The site and the logged-in employee are fetched, and the labels are filled with
  ''' the next reference, zero totals and an incomplete status.
  ''' </summary>
  Private Function CreateNewGRN() As Boolean
    Try
      mdsGRN = Common.oWS.GRNList(-1, cSession.DealerCode)

      Dim drGRN As DataRow = mdsGRN.Tables("tblGRN").NewRow
      mdsGRN.Tables("tblGRN").Rows.Add(drGRN)

      Dim dsSiteList As DataSet = Common.oWS.SiteList(LogedInSiteID, cSession.DealerCode)
      Dim dsEmployee As DataSet

      ' Credentials from the session are set on the web service before GetEmployee is called, so
      ' the employee lookup is authenticated.
      Dim o As New cCalritroAuthentication

      Try
        o.UserName = cSession.UserName
        o.Password = cSession.Password
        Common.oWS.cCalritroAuthenticationValue = o
        dsEmployee = Common.oWS.GetEmployee(LogedInEmployeeID, cSession.DealerCode)

        ' True is set here, before the header labels are filled. Any later exception reaches the
        ' outer handler, which returns False.
        CreateNewGRN = True
      Catch soapEx As System.Web.Services.Protocols.SoapException
        ' Only the two known authentication messages get a specific dialog. Any SOAP failure
        ' returns False, and other exceptions pass to the outer handler.
        If soapEx.Message.Contains("Authentication failed") Then
          MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf soapEx.Message.Contains("Please supply credentials") Then
          MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return False
      Catch ex As Exception
        Throw ex
      End Try

      ' The reference comes from the site, the workstation and the GRN head object type.
      lblReference.Text = GetNextReference(LogedInSiteID, cSession.LogedInWorkstationID, BOObjectTypes.GoodsReceivedNoteHead)
      lblReceivedProducts.Text = TranslateText("<None received>", "")
      lblReceivedValue.Text = cSession.CurrencySymbol & "0.00"

      txtTotalAmount.Text = "0.00"

      ' Only the first site row and first employee row are used. An empty table throws here, and
      ' the outer handler then returns False.
      lblReceivedAt.Text = dsSiteList.Tables("tblSite").Rows(0)("Name")
      lblReceivedAt.Tag = dsSiteList.Tables("tblSite").Rows(0)("SiteID")

      lblEmployee.Text = dsEmployee.Tables("tblEmployee").Rows(0)("FullName")
      lblEmployee.Tag = dsEmployee.Tables("tblEmployee").Rows(0)("EmployeeID")

      lblGRNStatus.Text = TranslateText(mCommon.mstrIncompleteText, "")
      llblExistingGRN.Text = ""
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Scrolls to the last grid row, makes its second column the current cell and selects the row. An
  ''' empty grid gives index -1 and the exception is ignored.
  ''' </summary>
  Public Function SelectLastRowOfProductGrid()
    Try
      dgvDetails.FirstDisplayedScrollingRowIndex = dgvDetails.RowCount - 1
      dgvDetails.Refresh()
      Dim dgvc As DataGridViewCell = dgvDetails(1, dgvDetails.RowCount - 1)
      dgvDetails.CurrentCell = dgvc
      dgvDetails.Rows(dgvDetails.RowCount - 1).Selected = True
    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Reopens a saved GRN only when iGRNID is positive. Mode 2 is applied first, which enables
  ''' editing. LoadGRN then fills the form, and for external receives the purchase order status may
  ''' lock it again.
  ''' </summary>
  Public Function OpenGRN()
    Try
      If iGRNID > 0 Then
        mdsReceivedGoods = Nothing
        iCurrentMode = 2
        ChangeMode()
        LoadGRN()
        If bIsInternalReceive = False Then

          Dim LoadPurchaseOrderInstrance As DataSet = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)

          ' A purchase order with bComplete False locks the GRN. Data entry and the add, cancel
          ' and finalise buttons are disabled and a warning is shown.
          If LoadPurchaseOrderInstrance.Tables("PurchaseOrder").Rows(0)("bComplete") = False Then
            EnableDataEntryFields(False)

            'Disable the add, cancel button when the po status is changed - STAR-4400
            '              - Editing of product or deleting of products is not allowed for products that have already been received -
            'STAR-4475: disable user to finalise the GRN if the PO status is changed to incomplete
            DisableButtonsForFinalisedGRN()

            ' bCurrentCompleteFlag records that the form has been locked. In the status 12 or 13
            ' branch it stops the lock and its warning from being applied again.
            bCurrentCompleteFlag = True
            MessageBox.Show("Changes are not allowed for " & lblReference.Text.Trim & " since purchase order " & lblPO.Text.Trim & " is incomplete.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Else
            ' For status types 12 and 13 the GRN is marked not finalised. If it is not already
            ' locked, it is locked with a closed warning.
            If LoadPurchaseOrderInstrance.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID") = 12 Or LoadPurchaseOrderInstrance.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID") = 13 Then
              IsStatusFinalised = False
              If bCurrentCompleteFlag = False Then
                EnableDataEntryFields(False)
                'Disable the add, cancel button when the po status is changed - STAR-4400
                '              - Editing of product or deleting of products is not allowed for products that have already been received -
                'STAR-4475: disable user to finalise the GRN if the PO status is changed to closed
                DisableButtonsForFinalisedGRN()
                bCurrentCompleteFlag = True
                MessageBox.Show("Changes are not allowed for " & lblReference.Text.Trim & " since purchase order " & lblPO.Text.Trim & " is closed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                If Not IsNothing(mdsReceivableProduct) Then
                  If mdsReceivableProduct.Tables("tblProductList").Rows.Count > 0 Then
                    ' Finalise is re-enabled as soon as any row has QTYReceived above zero, so a
                    ' locked GRN holding received stock can still be finalised.
                    For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                      If row("QTYReceived") > 0 Then
                        btnStatusFinalise.Enabled = True
                        'STAR-4477 added invisibility of the control
                        NoVATVisibilityWithUserRight()
                        Exit For
                      End If
                    Next
                  End If
                End If
              End If
            Else
              ' Any other status marks the GRN as finalised.
              IsStatusFinalised = True
            End If
          End If

          ' The purchase order status type is stored for every external receive, whichever branch
          ' ran.
          iPurchaseOrderStatusTypeID = LoadPurchaseOrderInstrance.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")
        End If
        ' Printing is allowed for any opened GRN, even a locked one.
        btnPrint.Enabled = True

        EnableReceiveFromFile()

      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Starts a new GRN for an outstanding external purchase order. It sets new mode, creates the
  ''' header, fetches the purchase order and then builds the outstanding lines. The method stops at
  ''' the first step that returns False.
  ''' </summary>
  Public Function OpenOutstanding()
    Try
      If bFromOutstandingExternal = True Then
        iCurrentMode = 3
        ChangeMode()
        If CreateNewGRN() = False Then Exit Function
        SetReleventLableNames()
        ' The purchase order is fetched before CreateNewGRNForOutstanding runs, so
        ' mdsPurchaseOrder is already set when that method is called.
        mdsPurchaseOrder = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
        If CreateNewGRNForOutstanding() = False Then
          Exit Function
        Else
          ' Save is enabled and the GRN is flagged unsaved, because the new lines exist only on
          ' the form.
          btnSave.Enabled = True
          bIsSaved = False
        End If
      End If
      ' Print is disabled and the file button re-evaluated even when the outstanding flag is
      ' False.
      btnPrint.Enabled = False

      EnableReceiveFromFile()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function
    ''' <summary>
    ''' Sets button and field availability from iCurrentMode: 1 has no GRN, 2 edits an opened GRN, 3
    ''' is a new GRN and 4 is read-only. Any other value changes nothing.
    ''' </summary>
    Private Sub ChangeMode()
        Try
            Select Case iCurrentMode
                Case 1 'No GRN
                    ' In virtual mode a new GRN cannot be started from the empty screen.
                    If bVirtual = True Then
                        btnNew.Enabled = False
                    Else
                        btnNew.Enabled = True
                    End If
                    btnOpen.Enabled = True
                    btnCancel.Enabled = False
                    tsNew.Enabled = True
                    btnHistory.Enabled = False
                    btnPrint.Enabled = False
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnEditPrice.Enabled = False
                    btnAddNew.Enabled = False
                    btnReceiveProducts.Enabled = False
                    btnAdvancedOptions.Enabled = False
                    btnReceiveFromFile.Enabled = False
                    btnSave.Enabled = False
                    btnStatusFinalise.Enabled = False
                    btnClose.Enabled = True
                    btnUndoComplete.Enabled = False
                    btnCancelOrder.Enabled = False
                    chkNoVAT.Enabled = False
                    ' Modes 1 and 3 clear the form and reset the invoice, cancelled and reserved
                    ' flags. Modes 2 and 4 keep the loaded values.
                    ClearValues()
                    EnableDataEntryFields(False)
                    mbIsInvoice = False
                    bCancelled = False
                    bPOReserved = False
                    EnableReservedDetails()
                    SetNavigationbuttons()
                    TxtTotalTax.Enabled = False
                Case 4 'Open
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnCancel.Enabled = True
                    tsNew.Enabled = False
                    btnHistory.Enabled = True
                    btnPrint.Enabled = True
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnEditPrice.Enabled = False
                    btnAddNew.Enabled = False
                    btnReceiveProducts.Enabled = False
                    btnReceiveFromFile.Enabled = False
                    btnAdvancedOptions.Enabled = True
                    btnSave.Enabled = False
                    btnStatusFinalise.Enabled = False
                    btnClose.Enabled = True
                    btnUndoComplete.Enabled = False
                    btnCancelOrder.Enabled = False
                    chkNoVAT.Enabled = False
                    EnableDataEntryFields(False)
                    SetNavigationbuttons()
                    TxtTotalTax.Enabled = False
                Case 2
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnCancel.Enabled = True
                    tsNew.Enabled = False
                    btnHistory.Enabled = True
                    btnPrint.Enabled = True
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    ' Price editing follows IsCostShow, so users who cannot see cost cannot edit
                    ' it.
                    btnEditPrice.Enabled = IsCostShow()
                    btnAddNew.Enabled = True
                    btnReceiveProducts.Enabled = True
                    btnSave.Enabled = True
                    btnAdvancedOptions.Enabled = True
                    btnReceiveFromFile.Enabled = True
                    ' The file button is first enabled and then passed to EnableReceiveFromFile,
                    ' which has the final say.
                    EnableReceiveFromFile()
                    ' Finalise starts disabled in edit mode. OpenGRN may enable it later,
                    ' depending on the purchase order status and received quantities.
                    btnStatusFinalise.Enabled = False
                    btnClose.Enabled = True
                    btnUndoComplete.Enabled = False
                    btnCancelOrder.Enabled = False
                    chkNoVAT.Enabled = False
                    EnableDataEntryFields(True)
                    SetNavigationbuttons()
                    TxtTotalTax.Enabled = True
                Case 3 'NewMode
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnCancel.Enabled = True
                    tsNew.Enabled = False
                    btnHistory.Enabled = False
                    btnPrint.Enabled = False
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    btnEditPrice.Enabled = IsCostShow()
                    btnAddNew.Enabled = True
                    btnSave.Enabled = True
                    btnReceiveProducts.Enabled = True
                    btnAdvancedOptions.Enabled = True
                    ' Only new mode enables finalise straight away. The No VAT control's
                    ' visibility is then set from the user's rights.
                    btnStatusFinalise.Enabled = True
                    'STAR-4477 added invisibility of the control
                    NoVATVisibilityWithUserRight()
                    btnReceiveFromFile.Enabled = True
                    EnableReceiveFromFile()
                    btnClose.Enabled = True
                    btnUndoComplete.Enabled = False
                    btnCancelOrder.Enabled = False
                    ClearValues()
                    EnableDataEntryFields(True)
                    mbIsInvoice = False
                    bCancelled = False
                    bPOReserved = False
                    EnableReservedDetails()
                    SetNavigationbuttons()
                    TxtTotalTax.Enabled = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


End Class
