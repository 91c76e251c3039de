' Part of the goods received note form. Callers set its properties before showing it to choose
' between invoice, external purchase order and internal despatch receiving. It also handles
' receiving products, closing with a save, and the no-VAT checkbox. Receiving opens a
' frmReceiveSimple dialog over the shared receivable-product dataset, then refreshes the grid's
' quantities, totals and row colours. Closing prompts to save while bIsSaved is False, either by
' sending changed mdsGRN rows through oWS on the invoice path or by calling SaveChanges otherwise.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System, System.Collections, System.ComponentModel, System.Data, System.Data.SqlClient
Imports System.Windows.Forms, System.Drawing
Imports System.Drawing.Image, System.Reflection, System.Resources
Imports System.Drawing.Printing
Imports Calritro.View.Common
Imports Calritro.View.Presenter

Partial Public Class frmGRN
    Inherits frmBase

#Region " Events and Event Handlers "

#End Region


#Region "Properties"
  ''' <summary>
  ''' Chooses the save path on close: when True, saving goes through ValidateInvoiceData and the
  ''' invoice payment update instead of SaveChanges.
  ''' </summary>
  Public WriteOnly Property IsInvoice() As Boolean
    Set(ByVal value As Boolean)
      mbIsInvoice = value
    End Set
  End Property

  Public Property DespatchID() As Object
    Get
      Return iDespatchID
    End Get
    Set(ByVal value As Object)
      ' CInt turns Nothing into 0 and throws on a value that can't convert to an integer.
      iDespatchID = CInt(value)
    End Set
  End Property

  Public Property OutstandinExternal() As Object
    Get
      ' The getter always returns Nothing. Setting the property stores the purchase order ID and
      ' switches the form to external receiving.
      Return Nothing
    End Get
    Set(ByVal value As Object)
      iPurchaseOrderID = CInt(value)
      bFromOutstandingExternal = True
      bIsInternalReceive = False
    End Set
  End Property

  Public Property OutstandingInternal() As Object
    Get
      Return Nothing
    End Get
    Set(ByVal value As Object)
      bFormOutstandingInternal = True
      bFromOutstandingExternal = False
      bIsInternalReceive = True
      ' Goes through the DespatchID setter, so the value gets the same CInt conversion and its
      ' exceptions.
      DespatchID = value
    End Set
  End Property


  Public Property ReceivingSite() As Object
    Get
      Return iProposedReceivingSite
    End Get
    Set(ByVal value As Object)
      iProposedReceivingSite = CInt(value)
    End Set
  End Property

  Public Property IsStatusFinalised() As Object
    Get
      Return bIsFinalised
    End Get
    Set(ByVal value As Object)
      bIsFinalised = CBool(value)
    End Set
  End Property

  Public Property IsInternalReceive() As Object
    Get
      Return bIsInternalReceive
    End Get
    Set(ByVal value As Object)
      bIsInternalReceive = CBool(value)
    End Set
  End Property

  Public Property TempNewPODID() As Integer
    Get
      Return iNewTempPODetailID
    End Get
    Set(ByVal Value As Integer)
      iNewTempPODetailID = Value
    End Set
  End Property
  Public Property NewTempID() As Integer
    Get
      Return iNewTempID
    End Get
    Set(ByVal Value As Integer)
      iNewTempID = Value
    End Set
  End Property
  Public Property POReserved() As Boolean
    Get
      Return bPOReserved
    End Get
    Set(ByVal Value As Boolean)
      bPOReserved = Value
    End Set
  End Property

#End Region

Private Sub btnReceiveProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveProducts.Click
    Dim lProductID As Integer
    Dim frm As frmReceiveSimple
    ' No selected row, or a row index below zero, means there is nothing to receive.
    If dgvDetails.CurrentRow Is Nothing Then
      MessageBox.Show("Products should be selected to receive.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    If dgvDetails.CurrentRow.Index < 0 Then
      MessageBox.Show("Products should be selected to receive.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    ' An absent or empty receivable product list also ends the handler, without a message.
    If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
      Exit Sub
    Else
      If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
        Exit Sub
      End If
    End If
    ' With no scanned code and bClicked False, the product comes from the last grid row, not the
    ' current one. Otherwise it comes from the current row of the grid's binding.
    If txtScanItem.Text.Trim = "" And bClicked = False Then
      lProductID = CInt(dgvDetails.Item("ProductID", dgvDetails.RowCount - 1).Value.ToString)
      frm = New frmReceiveSimple(txtScanItem.Text.Trim, lProductID, mdsReceivableProduct)
      ' The purchase order dataset is fetched from the service only while mdsPurchaseOrder is
      ' Nothing, then reused by later clicks.
      If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
      End If

      frm.DSPurchaseOrder = mdsPurchaseOrder

      If txtScanItem.Text.Trim = "" Then
        frm.CalritroOwner = Me
        frm.iCurrentGRNID = iGRNID
        frm.iCurrentPOID = iPurchaseOrderID
        frm.iCurrentSupplierID = lblSupplier.Tag
        frm.iCurrentSupplier = lblSupplier.Text

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.bHasRights = bHasRights
        frm.ShowDialog()
        frm.Dispose()
        ' The dialog gets this form as owner and the same receivable dataset, so quantities,
        ' totals and row colours are refreshed after it closes.
        SetOrderQTY()
        CalculateTotal()
        ColourGridRows()
      Else
        If frm.SearchProduct Then
          frm.CalritroOwner = Me
          frm.iCurrentGRNID = iGRNID
          frm.iCurrentPOID = iPurchaseOrderID
          frm.iCurrentSupplierID = lblSupplier.Tag
          frm.iCurrentSupplier = lblSupplier.Text
          frm.StartPosition = FormStartPosition.CenterScreen
          frm.ShowDialog()
          frm.Dispose()
          SetOrderQTY()
          CalculateTotal()
          ColourGridRows()
        Else
          txtScanItem.Focus()
          txtScanItem.SelectAll()
        End If
      End If
    Else
      ' Reads ProductID through the CurrencyManager for the grid's DataSource, so the row is
      ' whichever one the binding considers current.
      Dim dgvView As CurrencyManager = CType(Me.BindingContext.Item(dgvDetails.DataSource), CurrencyManager)
      Dim rowView As DataRowView = dgvView.Current
      Dim ProdID As Integer = CInt(rowView("ProductID"))


      frm = New frmReceiveSimple(txtScanItem.Text.Trim, ProdID, mdsReceivableProduct)
      If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
      End If

      frm.DSPurchaseOrder = mdsPurchaseOrder

      If txtScanItem.Text.Trim = "" Then
        frm.CalritroOwner = Me
        frm.iCurrentGRNID = iGRNID
        frm.iCurrentPOID = iPurchaseOrderID
        frm.iCurrentSupplierID = lblSupplier.Tag
        frm.iCurrentSupplier = lblSupplier.Text

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.bHasRights = bHasRights
        frm.ShowDialog()
        frm.Dispose()
        SetOrderQTY()
        CalculateTotal()
        ColourGridRows()
      Else
        ' With a scanned code, the dialog opens only if SearchProduct returns True. Otherwise
        ' focus returns to the scan box with its text selected for a fresh scan.
        If frm.SearchProduct Then
          frm.CalritroOwner = Me
          frm.iCurrentGRNID = iGRNID
          frm.iCurrentPOID = iPurchaseOrderID
          frm.iCurrentSupplierID = lblSupplier.Tag
          frm.iCurrentSupplier = lblSupplier.Text
          frm.StartPosition = FormStartPosition.CenterScreen
          frm.ShowDialog()
          frm.Dispose()
          SetOrderQTY()
          CalculateTotal()
          ColourGridRows()
        Else
          txtScanItem.Focus()
          txtScanItem.SelectAll()
        End If
      End If
    End If
End Sub

Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Try
      If Not bIsSaved Then
        ' Cancel leaves the form open and unsaved.
        Select Case MessageBox.Show("Do you want to save changes?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
          Case System.Windows.Forms.DialogResult.Cancel  'Cancel
            Exit Select
          Case System.Windows.Forms.DialogResult.Yes 'save
            'Save Header

            If bVirtual Then
              ' For a virtual GRN the user must pass frmUserRightsValidate. A refusal returns with
              ' the form still open.
              If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                Return
              End If
            End If

            If mbIsInvoice Then
              If ValidateInvoiceData() Then
                SetValues() 'set changes to dataset (mdsGRN)
                ' GetChanges sends only added, changed or deleted rows. The returned dataset
                ' replaces mdsGRN, so the GRNID read below comes from the service's result.
                mdsGRN = oWS.SaveGRNInvoicePaymentUpdate(mdsGRN.GetChanges, cSession.DealerCode)
                MessageBox.Show("Invoice payment successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                iCurrentMode = 2
                ChangeMode()
                ShowData()
                ' Expects tblGRN to hold at least one row after the save. An empty table throws,
                ' and the Catch reports it.
                iGRNID = CInt(mdsGRN.Tables("tblGRN").Rows(0).Item("GRNID"))
                bIsSaved = True
                Me.Close()
              End If
            Else
              ' If SaveChanges, or ValidateInvoiceData on the invoice path, returns False, the
              ' form stays open with the changes unsaved.
              If SaveChanges() Then
                MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnPrint.Enabled = True
                btnStatusFinalise.Enabled = True
                Call NoVATVisibilityWithUserRight()

                mdsReceivedGoods = Nothing
                bIsSaved = True

                Me.Close()
              End If
            End If
          Case System.Windows.Forms.DialogResult.No 'dont save

            ' No discards pending changes by marking the form saved and closing it.
            bIsSaved = True
            Me.Close()
        End Select
      Else
        Me.Close()
      End If
    Catch ex As Exception
      ' Any exception from validation, the service or saving is shown here, and the form stays
      ' open.
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    Try

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub
  Private Sub ExcludeVATSettings(ByVal bVATExcluded As Boolean)
    Try
      ' When the system setting is off, chkNoVAT is always cleared, whatever the supplier flag
      ' says.
      If SysSettingPOCreationgWithoutVAT Then
        chkNoVAT.Checked = bVATExcluded
      Else
        chkNoVAT.Checked = False
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  'Overload without boolean value
  Private Sub ExcludeVATSettings(ByVal SupplierID As Integer)
    Dim bVATExcluded As Boolean
    Dim foundSuppliers() As DataRow

    Try
      ' Example: SupplierID 7 filters tblSupplier with "SupplierID = 7".
      foundSuppliers = mdsLookups.Tables("tblSupplier").Select("SupplierID = " & SupplierID)
      ' Only an exact single match reads bVATNotApplicable. No match or several matches leave
      ' bVATExcluded False, so the box is cleared. A DBNull flag or a missing table throws, and
      ' the Catch shows the error.
      If foundSuppliers.Length = 1 Then
        bVATExcluded = CBool(foundSuppliers(0).Item("bVATNotApplicable"))
      End If
      If SysSettingPOCreationgWithoutVAT Then
        chkNoVAT.Checked = bVATExcluded
      Else
        chkNoVAT.Checked = False
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

End Class
