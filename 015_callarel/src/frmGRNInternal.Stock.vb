' Receives, at this site, a stock transfer despatch sent from another site, and reopens such
' receipts for editing. OutstandingInternal must be set before OpenOutstanding, because
' OpenOutstanding returns at once unless that setter has raised bFormOutstandingInternal.
' OpenOutstanding builds a one-row tblGRN header in mdsGRN, and LoadDespatchDetail fills
' mdsReceivableProduct with the despatched lines that the grid binds to. The buttons open the
' receive, advanced and edit-price dialogs with this form as owner, passing the GRN, the despatch
' and the despatching site; after each dialog closes, SetOrderQTY and ColourGridRows refresh the
' grid. iCurrentMode, applied by ChangeMode, decides which buttons work, and mbIsInvoice decides
' whether Save and Close store invoice payment data or the receipt itself.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The internal (stock transfer) goods receipt's members that its pieces call and no piece holds:
''' its constructor, properties, modes and the handlers of its buttons, as frmGRN has them for a
''' purchase order receipt (frmGRN.2-.7), here for a despatch from another site.
''' </summary>
Partial Public Class frmGRNInternal

    ''' <summary>Set while a product is being picked by its own click rather than the scan box (as frmGRN).</summary>
    Private bClicked As Boolean = False
    ''' <summary>True while frmGRN's own buttons receive (not the receive screens).</summary>
    Private bFromGRNForm As Boolean = False
    ''' <summary>Bin/bulk containers are not expanded on an internal receipt.</summary>
    Private mbExpandBinBulk As Boolean = False
    ''' <summary>Set once the user's rights for this receipt were checked (the receive screens reset it).</summary>
    Friend bHasRights As Boolean = False

    ''' <summary>
    ''' Typed as Object so callers can pass any value; the setter converts it with CBool, so a value
    ''' that cannot convert, such as a non-numeric string, throws InvalidCastException. OpenGRN sets
    ''' it False when the purchase order status is 12 or 13 and True for any other status of a
    ''' complete order.
    ''' </summary>
    Public Property IsStatusFinalised() As Object
        Get
            Return bIsFinalised
        End Get
        Set(ByVal value As Object)
            bIsFinalised = CBool(value)
        End Set
    End Property

    Public Sub New(Optional ByVal WithInvoiceTab As Boolean = False)
        InitializeComponent()
        ' The optional flag defaults to False, so a plain New() leaves bForPayments False.
        bForPayments = WithInvoiceTab
    End Sub

    ''' <summary>Opens with no receipt (mode 1): New, Open or an outstanding despatch starts one.</summary>
    Private Sub frmGRNInternal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The caption and the two status texts are translated once on load; strCompleteText
            ' and strIncompleteText hold the translated words for later display.
            Me.Text = Calritro.View.Common.mCommon.TranslateText("goods receive note", "")
            strCompleteText = Calritro.View.Common.mCommon.TranslateText("Complete", "")
            strIncompleteText = Calritro.View.Common.mCommon.TranslateText("Incomplete", "")
            ' The mode is set before ChangeMode because ChangeMode only reads iCurrentMode. Mode 1
            ' disables every editing button, clears the values, turns off data entry and sets
            ' mbIsInvoice False, so the form opens with nothing to receive until a despatch or GRN
            ' is loaded.
            iCurrentMode = enumMode.ReadOnly
            ChangeMode()
            BindProductGrid(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>The despatch received (stored as Integer).</summary>
    Public Property DespatchID() As Object
        Get
            ' Returns the stored Integer boxed as Object; callers reading it as a number must
            ' convert it back.
            Return iDespatchID
        End Get
        Set(ByVal value As Object)
            ' CInt turns Nothing into 0 and a numeric string such as "42" into 42; a non-numeric
            ' value throws, leaving iDespatchID unchanged.
            iDespatchID = CInt(value)
        End Set
    End Property

    ''' <summary>Setting it receives the stock transfer despatch whose ID is passed (frmOutstandingDeliveries).</summary>
    Public Property OutstandingInternal() As Object
        Get
            ' Reading always gives Nothing; the property only carries a despatch ID in through its
            ' setter.
            Return Nothing
        End Get
        Set(ByVal value As Object)
            ' These three flags are raised before the ID is stored. OpenOutstanding tests
            ' bFormOutstandingInternal and exits without it, and clearing bFromOutstandingExternal
            ' keeps the external and internal paths exclusive.
            bFormOutstandingInternal = True
            bFromOutstandingExternal = False
            bIsInternalReceive = True
            ' Going through the DespatchID property applies its CInt conversion, so an ID passed
            ' as a string or other numeric type is stored as Integer.
            DespatchID = value
        End Set
    End Property

    Public Property ReceivingSite() As Object
        Get
            ' OpenOutstanding sets this to the logged-in site, so a new internal receipt is always
            ' proposed for the site the user works at.
            Return iProposedReceivingSite
        End Get
        Set(ByVal value As Object)
            ' CInt conversion as for DespatchID: Nothing becomes 0 and a non-numeric value throws.
            iProposedReceivingSite = CInt(value)
        End Set
    End Property

    Public Property IsInternalReceive() As Object
        Get
            ' OpenGRN reads this field: when it is True, the purchase order checks and the locking
            ' that follows them are skipped.
            Return bIsInternalReceive
        End Get
        Set(ByVal value As Object)
            bIsInternalReceive = CBool(value)
        End Set
    End Property

    Public Property TempNewPODID() As Integer
        Get
            ' A plain pass-through to iNewTempPODetailID, with no range or existence check on the
            ' value.
            Return iNewTempPODetailID
        End Get
        Set(ByVal Value As Integer)
            iNewTempPODetailID = Value
        End Set
    End Property

    Public Property NewTempID() As Integer
        Get
            ' A plain pass-through to iNewTempID, with no check on the value.
            Return iNewTempID
        End Get
        Set(ByVal Value As Integer)
            iNewTempID = Value
        End Set
    End Property

    ''' <summary>iCurrentMode's values (ChangeMode: 1 no GRN, 2 edit, 3 new, 4 open).</summary>
    Private Enum enumMode
        ''' <summary>
        ''' The numbers match the cases ChangeMode tests on iCurrentMode (1, 2, 3, 4). ReadOnly is
        ''' bracketed because it is a Visual Basic keyword; the form's code assigns both the named
        ''' value and the bare numbers 2 and 3.
        ''' </summary>
        [ReadOnly] = 1
        Edit = 2
        NewMode = 3
        Open = 4
    End Enum

    Private Enum enumObjectMode
        ''' <summary>
        ''' Takes its value from enumMode.Edit, so it is 2 and stays equal to the edit mode if that
        ''' member changes.
        ''' </summary>
        EditMode = enumMode.Edit
    End Enum

    ''' <summary>The concurrency checks' object types.</summary>
    Private Enum ClsTables
        ''' <summary>
        ''' Mirrors enumObjectType.GRN, so the object type used for GRN concurrency checks has one
        ''' definition.
        ''' </summary>
        GRN = enumObjectType.GRN
    End Enum

''' <summary>
''' Opens frmInternalReceiveSimple for one product. Nothing happens without a current row or with an empty
''' or absent tblProductList.
''' </summary>
Private Sub btnReceiveProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveProducts.Click
    Dim lProductID As Integer
    Dim frm As frmInternalReceiveSimple
    ' Both guards show the same message: there may be no current row at all, or a current row with
    ' a negative index.
    If dgvDetails.CurrentRow Is Nothing Then
      MessageBox.Show("Products should be selected to receive.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    If dgvDetails.CurrentRow.Index < 0 Then
      MessageBox.Show("Products should be selected to receive.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    ' An absent or empty product list ends the click silently, with no message, unlike the row
    ' checks above.
    If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
      Exit Sub
    Else
      If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
        Exit Sub
      End If
    End If
    ' With an empty scan box and no row clicked yet, the product comes from the last grid row.
    ' Once dgvDetails_Click has set bClicked, or text is in the scan box, the product comes from
    ' the row at the binding's current position instead.
    If txtScanItem.Text.Trim = "" And bClicked = False Then
      ' RowCount - 1 is the index of the last grid row, read through its ProductID cell as text
      ' and converted to Integer.
      lProductID = CInt(dgvDetails.Item("ProductID", dgvDetails.RowCount - 1).Value.ToString)
      frm = New frmInternalReceiveSimple(txtScanItem.Text.Trim, lProductID, mdsReceivableProduct)
      ' The purchase order is fetched from the web service only when it has not been loaded yet,
      ' so several dialogs opened in turn reuse one copy for iPurchaseOrderID.
      If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
      End If


      If txtScanItem.Text.Trim = "" Then
        ' The dialog gets this form as owner, plus the GRN, the despatch, and the despatching
        ' site's ID and name from lblDespatchedSite's Tag and Text.
        frm.CalritroOwner = Me
        frm.iCurrentGRNID = iGRNID
        frm.iCurrentDespatchID = iDespatchID
        frm.iCurrentSupplierID = lblDespatchedSite.Tag
        frm.iCurrentSupplier = lblDespatchedSite.Text

        frm.StartPosition = FormStartPosition.CenterScreen
        ' The dialog is modal, so the form is disposed and the grid refreshed only after the user
        ' closes it.
        frm.ShowDialog()
        frm.Dispose()
        ' SetOrderQTY recomputes the quantities and ColourGridRows recolours the rows, so the grid
        ' shows what the dialog just received.
        SetOrderQTY()
        ColourGridRows()
      Else
        If True Then
          frm.CalritroOwner = Me
          frm.iCurrentGRNID = iGRNID
          frm.iCurrentDespatchID = iDespatchID
          frm.iCurrentSupplierID = lblDespatchedSite.Tag
          frm.iCurrentSupplier = lblDespatchedSite.Text
          frm.StartPosition = FormStartPosition.CenterScreen
          frm.ShowDialog()
          frm.Dispose()
          SetOrderQTY()
          ColourGridRows()
        Else
          txtScanItem.Focus()
          txtScanItem.SelectAll()
        End If
      End If
    Else
      ' Reads the DataRowView at the CurrencyManager's position for the grid's data source, which
      ' follows the bound view's order rather than a grid cell index.
      Dim dgvView As CurrencyManager = CType(Me.BindingContext.Item(dgvDetails.DataSource), CurrencyManager)
      Dim rowView As DataRowView = dgvView.Current
      Dim ProdID As Integer = CInt(rowView("ProductID"))


      ' The scan box text goes to the dialog together with the bound product, so the dialog
      ' receives against that product.
      frm = New frmInternalReceiveSimple(txtScanItem.Text.Trim, ProdID, mdsReceivableProduct)
      If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
      End If


      If txtScanItem.Text.Trim = "" Then
        frm.CalritroOwner = Me
        frm.iCurrentGRNID = iGRNID
        frm.iCurrentDespatchID = iDespatchID
        frm.iCurrentSupplierID = lblDespatchedSite.Tag
        frm.iCurrentSupplier = lblDespatchedSite.Text

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog()
        frm.Dispose()
        SetOrderQTY()
        ColourGridRows()
      Else
        If True Then
          frm.CalritroOwner = Me
          frm.iCurrentGRNID = iGRNID
          frm.iCurrentDespatchID = iDespatchID
          frm.iCurrentSupplierID = lblDespatchedSite.Tag
          frm.iCurrentSupplier = lblDespatchedSite.Text
          frm.StartPosition = FormStartPosition.CenterScreen
          frm.ShowDialog()
          frm.Dispose()
          SetOrderQTY()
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
      ' With unsaved changes the user chooses Yes (save, then close), No (close without saving) or
      ' Cancel (stay open).
      If Not bIsSaved Then
        Select Case MessageBox.Show("Do you want to save changes?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
          Case System.Windows.Forms.DialogResult.Cancel  'Cancel
            ' Exit Select leaves the form open with its changes kept.
            Exit Select
          Case System.Windows.Forms.DialogResult.Yes 'save
            'Save Header

            If False Then
              If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                Return
              End If
            End If

            ' In invoice mode, only the invoice payment data in mdsGRN is saved; the receipt lines
            ' go through SaveChanges in the other branch.
            If mbIsInvoice Then
              If True Then
                ' SetValues copies the screen's values into mdsGRN first; without it GetChanges
                ' would not hold the user's edits.
                SetValues() 'set changes to dataset (mdsGRN)
                ' Only the changed rows are sent, and the returned dataset replaces mdsGRN, so the
                ' GRNID read below comes from the saved data.
                mdsGRN = oWS.SaveGRNInvoicePaymentUpdate(mdsGRN.GetChanges, cSession.DealerCode)
                MessageBox.Show("Invoice payment successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Mode 2 with ShowData refreshes the form as an existing GRN before it closes.
                iCurrentMode = 2
                ChangeMode()
                ShowData()
                ' GRNID comes from the first tblGRN row that the save returned.
                iGRNID = CInt(mdsGRN.Tables("tblGRN").Rows(0).Item("GRNID"))
                bIsSaved = True
                Me.Close()
              End If
            Else
              ' When SaveChanges returns False, no message is shown and the form stays open.
              If SaveChanges() Then
                MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnPrint.Enabled = True
                btnStatusFinalise.Enabled = True

                ' mdsReceivedGoods is cleared once the save succeeds, so a later receive starts
                ' from fresh data.
                mdsReceivedGoods = Nothing
                bIsSaved = True

                Me.Close()
              End If
            End If
          Case System.Windows.Forms.DialogResult.No 'dont save

            ' bIsSaved is set before Close, so the form is marked as having nothing left to save
            ' when it closes.
            bIsSaved = True
            Me.Close()
        End Select
      Else
        Me.Close()
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    Try

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

    Private Sub btnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        Try


            ' Each branch tests the English caption held in the button's Tag, not the translated
            ' Text. InStr with a text compare matches the word anywhere, so " Main >>" with its
            ' leading space still matches "Main". The first word that matches wins.
            If InStr(btnNavNext.Tag, "Advanced", CompareMethod.Text) > 0 Then
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Notes >>", "")
                btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Main", "")
                btnNavNext.Tag = "Notes >>"
                btnNavPrevious.Tag = "<< Main"
                ' Without an invoice, the panels cycle Advanced, then Notes, then Main. The Tag
                ' names the panel this click shows, and each branch sets the next Tag. For
                ' example, Tag "Advanced >>" shows pnlAdvance and sets "Notes >>"; that next click
                ' shows the notes and sets "Main >>".
                pnlAdvance.Visible = True
                pnlPONotes.Visible = False
                pnlMain.Visible = False
                pnlInvoice.Visible = False
            ElseIf InStr(btnNavNext.Tag, "Notes", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Invoice >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Advanced", "")
                    btnNavNext.Tag = "Invoice >>"
                    btnNavPrevious.Tag = "<< Advanced"
                    ' In invoice mode, the notes lead to the invoice panel. The cycle is Advanced,
                    ' Notes, Invoice, Main, then Advanced again.
                    pnlPONotes.Visible = True
                    pnlAdvance.Visible = False
                    pnlMain.Visible = False
                    pnlInvoice.Visible = False
                Else
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Main >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Advanced", "")
                    btnNavNext.Tag = "Main >>"
                    btnNavPrevious.Tag = "<< Advanced"
                    pnlPONotes.Visible = True
                    pnlAdvance.Visible = False
                    pnlMain.Visible = False
                    pnlInvoice.Visible = False
                End If
            ElseIf InStr(btnNavNext.Tag, "Main", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Invoice", "")
                    btnNavNext.Tag = "Advanced >>"
                    btnNavPrevious.Tag = "<< Invoice"
                    pnlMain.Visible = True
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = False

                Else
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Notes", "")
                    btnNavNext.Tag = "Advanced >>"
                    btnNavPrevious.Tag = "<< Notes"
                    pnlMain.Visible = True
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = False

                End If
            ElseIf InStr(btnNavNext.Tag, "Invoice", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    ' The leading space keeps this text distinct from "Main >>" while still
                    ' matching "Main" on the next click.
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText(" Main >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Notes", "")
                    btnNavNext.Tag = " Main >>"
                    btnNavPrevious.Tag = "<< Notes"
                    pnlMain.Visible = False
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = True
                Else
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Notes", "")
                    btnNavNext.Tag = "Advanced >>"
                    btnNavPrevious.Tag = "<< Notes"
                    pnlMain.Visible = False
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = True

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click

        Try


            ' Uses the same table as btnNavNext but reads the Previous button's Tag, so it steps
            ' backwards. For example, from the main panel without an invoice, the Tag "<< Notes"
            ' shows the notes and sets "<< Advanced" for the next click back.
            If InStr(btnNavPrevious.Tag, "Advanced", CompareMethod.Text) > 0 Then
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Notes >>", "")
                btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Main", "")
                btnNavNext.Tag = "Notes >>"
                btnNavPrevious.Tag = "<< Main"
                ' Both buttons' Texts and Tags are set together in every branch, so after any
                ' click the pair names the two neighbours of the panel shown.
                pnlAdvance.Visible = True
                pnlPONotes.Visible = False
                pnlMain.Visible = False
                pnlInvoice.Visible = False

            ElseIf InStr(btnNavPrevious.Tag, "Notes", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Invoice >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Advanced", "")
                    btnNavNext.Tag = "Invoice >>"
                    btnNavPrevious.Tag = "<< Advanced"
                    pnlPONotes.Visible = True
                    pnlAdvance.Visible = False
                    pnlMain.Visible = False
                    pnlInvoice.Visible = False
                Else
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Main >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Advanced", "")
                    btnNavNext.Tag = "Main >>"
                    btnNavPrevious.Tag = "<< Advanced"
                    pnlPONotes.Visible = True
                    pnlAdvance.Visible = False
                    pnlMain.Visible = False
                    pnlInvoice.Visible = False
                End If

            ElseIf InStr(btnNavPrevious.Tag, "Main", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Invoice", "")
                    btnNavNext.Tag = "Advanced >>"
                    btnNavPrevious.Tag = "<< Invoice"
                    pnlMain.Visible = True
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = False

                Else
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Notes", "")
                    btnNavNext.Tag = "Advanced >>"
                    btnNavPrevious.Tag = "<< Notes"
                    pnlMain.Visible = True
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = False

                End If
            ElseIf InStr(btnNavPrevious.Tag, "Invoice", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText(" Main >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Notes", "")
                    btnNavNext.Tag = " Main >>"
                    btnNavPrevious.Tag = "<< Notes"
                    pnlMain.Visible = False
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = True
                Else
                    btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Advanced >>", "")
                    btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Notes", "")
                    btnNavNext.Tag = "Advanced >>"
                    btnNavPrevious.Tag = "<< Notes"
                    pnlMain.Visible = False
                    pnlAdvance.Visible = False
                    pnlPONotes.Visible = False
                    pnlInvoice.Visible = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAdvancedOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvancedOptions.Click
        Try
            ' The wait cursor is restored in the Finally block even when the dialog or the
            ' purchase order fetch throws.
            Me.Cursor = Cursors.WaitCursor
            Dim iProductID As Int32
            ' OrElse stops evaluation once the table is missing, so Rows.Count is not read on
            ' Nothing. When there is no product list or no current row, the product becomes -1 and
            ' the advanced dialog still opens.
            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) OrElse
            mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 OrElse dgvDetails.CurrentRow Is Nothing Then
                iProductID = -1
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                iProductID = -1
            Else
                ' Like the receive button, this reads the row at the binding's current position
                ' rather than a grid cell.
                Dim oCurMgr As CurrencyManager = DirectCast(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim oDRView As DataRowView = CType(oCurMgr.Current, DataRowView)
                iProductID = oDRView.Item("ProductID")
            End If
            ' The dialog gets the whole receivable dataset, not just one product's rows, together
            ' with the chosen product or -1.
            Dim ofrmInternalReceiveAdvance As New frmInternalReceiveAdvance(iProductID, mdsReceivableProduct)
            ofrmInternalReceiveAdvance.SalestarOwner = Me
            ofrmInternalReceiveAdvance.iCurrentGRNID = iGRNID
            ofrmInternalReceiveAdvance.iCurrentDespatchID = iDespatchID
            ofrmInternalReceiveAdvance.iCurrentSupplierID = lblDespatchedSite.Tag
            ofrmInternalReceiveAdvance.iCurrentSupplier = lblDespatchedSite.Text
            ofrmInternalReceiveAdvance.StartPosition = FormStartPosition.CenterScreen
            ' The purchase order is fetched only if it is missing, before the modal dialog opens.
            If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
                mdsPurchaseOrder = Calritro.View.Common.Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, Calritro.View.Common.cSession.DealerCode)
            End If
            ofrmInternalReceiveAdvance.ShowDialog()
            ofrmInternalReceiveAdvance.Dispose()
            ' The quantities and row colours are refreshed after the dialog closes, to show what
            ' it changed.
            SetOrderQTY()
            ColourGridRows()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub dgvDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Click
        ' Records that the user picked a row. From then on the receive and increase handlers take
        ' the product from the bound current row instead of the last grid row.
        bClicked = True
    End Sub

    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            ' Sets bClicked, so the product below is taken from the row at the binding's current
            ' position.
            dgvDetails_Click(Nothing, Nothing)

            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
                Exit Sub
            End If
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim iProduct As Integer
            Dim drProduct() As DataRow
            If txtScanItem.Text.Trim = "" And bClicked = False Then
                iProduct = CInt(dgvDetails.Item("ProductID", dgvDetails.RowCount - 1).Value.ToString())
            Else
                Dim cmb As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim drvGRNDetail As DataRowView = CType(cmb.Current, DataRowView)
                ' Expects every product in the grid to have a matching row in tblProductList; the
                ' first match is the one used.
                drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNDetail("ProductID"))
                Dim m_dataRow As DataRow = drProduct(0)
                If (Convert.ToBoolean(m_dataRow("bTrackable"))) Then
                    ' A trackable product can only be received when the session cache holds
                    ' product class tracking rows; otherwise the click stops with an error.
                    If cSession.dsCache.Tables("tblProductClassTracking").Rows.Count = 0 Then
                        MessageBox.Show("Product class tracking is not defined for the product", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' receive trackable products
                    iProduct = CType(drvGRNDetail("ProductID"), Integer)
                    ' Trackable units are received one by one in the simple receive dialog, opened
                    ' here with an empty scan text for the chosen product.
                    Dim frmSimpleReceive As frmInternalReceiveSimple = New frmInternalReceiveSimple("", iProduct, mdsReceivableProduct)
                    frmSimpleReceive.CalritroOwner = Me
                    frmSimpleReceive.iCurrentGRNID = iGRNID
                    frmSimpleReceive.iCurrentDespatchID = iDespatchID
                    frmSimpleReceive.iCurrentSupplierID = lblDespatchedSite.Tag
                    frmSimpleReceive.iCurrentSupplier = lblDespatchedSite.Text
                    frmSimpleReceive.StartPosition = FormStartPosition.CenterScreen
                    If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                    End If
                    frmSimpleReceive.ShowDialog()
                    frmSimpleReceive.Dispose()
                    SetOrderQTY()
                    ColourGridRows()
                Else
                    Dim iQuantityReceived As Integer
                    Dim iQTYOutstanding As Integer
                    iQuantityReceived = CType(m_dataRow("QTYReceived"), Integer)
                    ' Only lines that belong to the order (bNotInPO = 0) are checked against their
                    ' outstanding quantity; other lines go straight to receiving.
                    If m_dataRow("bNotInPO") = 0 Then
                        iQTYOutstanding = CType(m_dataRow("QTYOutstanding"), Integer)
                        ' Receiving more than outstanding needs right 1007 and a valid default
                        ' return location. With outstanding 0, both this block and the next run.
                        ' With a negative outstanding only the next block runs, and it raises the
                        ' value to 1.
                        If iQTYOutstanding = 0 Then
                            If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                                MessageBox.Show("User doesn’t have rights to over receive this item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                If CheckDefaultReturnLocation() = False Then
                                    Exit Sub
                                End If
                            End If
                        End If
                        If iQTYOutstanding < 1 Then
                            iQTYOutstanding = 1
                            If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                                MessageBox.Show("User doesn’t have rights to over receive this item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                If CheckDefaultReturnLocation() = False Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                    Dim iStoreLocationID As Integer
                    ' The store location comes from the product's existing GRN detail row, with
                    ' DBNull read as 0. Without such a row, the site's default location is used.
                    Dim drvGRNDetail1() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & drvGRNDetail("ProductID"))
                    If drvGRNDetail1.Length > 0 Then
                        Dim drTemp As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & drvGRNDetail("ProductID"))(0)
                        iStoreLocationID = CInt(IIf(IsDBNull(drTemp("StoreLocationID")), 0, drTemp("StoreLocationID")))
                    Else
                        iStoreLocationID = GetSiteDefaultLocationID()
                    End If

                    ' A location of -1 means none could be found; nothing is then received, and
                    ' only the quantities refresh below.
                    If (iStoreLocationID <> -1) Then
                        ' bFromGRNForm is True only while this button's call runs.
                        bFromGRNForm = True
                        ' Receives one unit at the price held in the product list row.
                        ReceiveNonTrackableItem(1, CDec(m_dataRow("ProductPrice")), iStoreLocationID, -1)
                        bFromGRNForm = False
                    End If

                End If
            End If

            ' Runs on every path that gets past the guards, including after the trackable dialog,
            ' which has already refreshed once.
            SetOrderQTY()

        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
                Exit Sub
            End If
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim cmb As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim drvGRNDetail As DataRowView = CType(cmb.Current, DataRowView)
            Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNDetail("ProductID"))
            Dim m_dataRow As DataRow = drProduct(0)

            ' A trackable product is reduced unit by unit in the advanced dialog rather than by a
            ' fixed count.
            If (Convert.ToBoolean(m_dataRow("bTrackable"))) Then
                Dim iProduct As Integer = CType(drvGRNDetail("ProductID"), Integer)
                Dim frmSimpleReceiveAdvance As frmInternalReceiveAdvance = New frmInternalReceiveAdvance(iProduct, mdsReceivableProduct)
                frmSimpleReceiveAdvance.CalritroOwner = Me
                frmSimpleReceiveAdvance.iCurrentGRNID = iGRNID
                frmSimpleReceiveAdvance.iCurrentDespatchID = iDespatchID
                frmSimpleReceiveAdvance.iCurrentSupplierID = lblDespatchedSite.Tag
                frmSimpleReceiveAdvance.iCurrentSupplier = lblDespatchedSite.Text
                frmSimpleReceiveAdvance.StartPosition = FormStartPosition.CenterScreen
                If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                    mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                End If
                frmSimpleReceiveAdvance.ShowDialog()
                frmSimpleReceiveAdvance.Dispose()
                SetOrderQTY()
                ColourGridRows()
            Else
                ' A line with nothing received cannot go below zero, so the click only shows an
                ' error.
                If m_dataRow("QTYReceived") <= 0 Then
                    MessageBox.Show("Cannot descrease quantity received", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    'get non trackable product from purchase order.
                    Dim sIsImportedASN As String = False
                    ' The purchase order is fetched if missing. If it is still missing, or has no
                    ' PurchaseOrder row, the receipt counts as not imported.
                    If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                    End If
                    If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                        sIsImportedASN = False
                    ElseIf mdsPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0 Then
                        ' A DBNull flag is read as "False"; otherwise the flag's text ("True" or
                        ' "False") is later parsed with Convert.ToBoolean.
                        sIsImportedASN = IIf(IsDBNull(mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0).Item("bImportedfromASN")), "False", mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0).Item("bImportedfromASN").ToString)
                    End If
                    ' Reads system setting 1046 from the session's settings, with DBNull read as
                    ' "False". The Select expects that setting row to exist.
                    Dim sCanUndoWhenImportASN As String = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0).Item("Value")), "False", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0).Item("Value").ToString)
                    ' Only when setting 1046 is on and the order came from an ASN does undoing
                    ' need right 1230; without it nothing is undone. In every other case, one unit
                    ' is undone at once.
                    If Convert.ToBoolean(sCanUndoWhenImportASN) Then
                        If Convert.ToBoolean(sIsImportedASN) Then
                            If (frmUserRightsValidate.VerifyUserRight(1230, 2, cSession.LogedInEmployeeID, True)) Then
                                ' Undoes one received unit of the non-trackable line.
                                UndoReceiveNonTrackableItem(1, -1)
                            End If
                        Else
                            UndoReceiveNonTrackableItem(1, -1)
                        End If
                    Else
                        UndoReceiveNonTrackableItem(1, -1)
                    End If
                End If
            End If

            SetOrderQTY()

        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEditPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPrice.Click
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
                Exit Sub
            End If
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim cmb As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim drvGRNDetail As DataRowView = CType(cmb.Current, DataRowView)
            Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNDetail("ProductID"))
            Dim m_dataRow As DataRow = drProduct(0)

            ' A line with nothing received ends the click silently; there is no price to edit.
            If (m_dataRow("QTYReceived") = 0) Then
                Exit Sub
            End If
            Dim iPurchaseOrderDetailID As Integer = m_dataRow("PurchaseOrderDetailID")
            Dim iStoreContainerID As Integer = 0
            Dim iStoreLocationID As Integer = 0
            ' Location and container are taken from the GRN detail matched by
            ' PurchaseOrderDetailID, with DBNull read as 0. With no match, both stay 0.
            If mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " + iPurchaseOrderDetailID.ToString).Length > 0 Then
                Dim drTemp As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " + iPurchaseOrderDetailID.ToString)(0)
                iStoreLocationID = CInt(IIf(IsDBNull(drTemp("StoreLocationID")), 0, drTemp("StoreLocationID")))
                ' This form starts mbExpandBinBulk as False, so the container stays 0 unless that
                ' flag changes.
                If mbExpandBinBulk Then
                    iStoreContainerID = CInt(IIf(IsDBNull(drTemp("StoreContainerID")), 0, drTemp("StoreContainerID")))
                End If
            End If
            ' Right 1010 decides whether the edit-price dialog opens at all; without it the click
            ' does nothing more.
            Dim bEditCost As Boolean = frmUserRightsValidate.VerifyUserRight(1010, 2, cSession.LogedInEmployeeID, True)
            If bEditCost Then
                Dim frmGRNEditPrice As frmReceiveEditPrice = _
                    New frmReceiveEditPrice(m_dataRow, CheckLocationStatus, iStoreLocationID, iStoreContainerID, mdsReceivableProduct)
                frmGRNEditPrice.CalritroOwner = Me
                frmGRNEditPrice.StartPosition = FormStartPosition.CenterScreen
                frmGRNEditPrice.ShowDialog()
                frmGRNEditPrice.Dispose()
                ' CalculateOutstanding runs on the same product list row the dialog was given,
                ' before SetOrderQTY refreshes the totals.
                CalculateOutstanding(m_dataRow)
                SetOrderQTY()
            End If
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            ' After Undo, bHasRights is cleared, so the next receive checks the user's rights
            ' again.
            Undo()
            bHasRights = False
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If False Then
                If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                    Exit Sub
                End If
            End If

            ' An empty grid means there is nothing to save; the click returns with no message.
            If dgvDetails.RowCount = 0 Then
                Exit Sub
            End If

            If mbIsInvoice Then

                If True Then

                    ' SetValues first moves the screen's header values into the datasets, so
                    ' GetChanges below includes them.
                    SetValues()
                    ' Each GRN detail row takes the supplier invoice reference and invoiced
                    ' quantity from its product's row in tblProductList. Rows with no ProductID or
                    ' no matching product are left unchanged.
                    For Each row As DataRow In mdsReceivableProduct.Tables("tblGRNDetail").Rows
                        If Not row("ProductID") Is DBNull.Value Then
                            Dim iProductID As Integer = CInt(row("ProductID"))
                            Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iProductID)
                            If drProduct.Length <> 0 Then
                                row("SupplierInvoiceReference") = drProduct(0)("SupplierInvoiceReference")
                                row("InvoicedQty") = drProduct(0)("InvoicedQty")
                            End If
                        End If
                    Next
                    Dim dsChanges As DataSet = mdsReceivableProduct.GetChanges
                    ' IsNull treats missing values as 0. A changed row fails when received plus
                    ' disregarded is less than invoiced; for example, received 3 and disregarded 1
                    ' against invoiced 5 gives 4 < 5, so nothing is saved.
                    Dim drError() As DataRow = dsChanges.Tables("tblGRNDetail").Select("IsNull(QTYReceived, 0) + IsNull(QtyDisregarded, 0) < IsNull(InvoicedQty, 0)")
                    If drError.Length > 0 Then
                        MessageBox.Show("Invoiced qty cannot be greater than the sum of received and disregard qty.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' The details are saved before the header's payment data. The returned dataset
                    ' replaces mdsReceivableProduct.
                    mdsReceivableProduct = oWS.GRNDetailSave(dsChanges, iGRNID, cSession.DealerCode)

                    mdsGRN = oWS.SaveGRNInvoicePaymentUpdate(mdsGRN.GetChanges, cSession.DealerCode)
                    MessageBox.Show("Invoice payment successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Mode 2 followed by LoadGRN reloads the saved GRN for further editing, and
                    ' GRNID is read from the first row the save returned.
                    iCurrentMode = 2
                    Call ChangeMode()
                    Call LoadGRN()
                    iGRNID = CInt(mdsGRN.Tables("tblGRN").Rows(0)("GRNID"))
                    bIsSaved = True
                End If
            Else
                If SaveChanges() Then
                    ' On success, the session's cached inventory is cleared and reloaded for the
                    ' logged-in site, so the cache holds stock levels that include this receipt.
                    If Not cSession.dsCache.Tables("tblInventory") Is Nothing Then
                        cSession.dsCache.Tables("tblInventory").Clear()
                        cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                    End If
                    MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    btnPrint.Enabled = True
                    btnStatusFinalise.Enabled = True
                    mdsReceivedGoods = Nothing
                End If
            End If

        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim frmSearch As New frmGRNSearch
            frmSearch.Text = mCommon.GetResourceString("frmGRNSearch_text")
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterScreen
            ' The search runs modally; the user-right check for 311 follows only after the search
            ' closes.
            frmSearch.ShowDialog()
            frmSearch.Dispose()
            Dim bIsAuthorised As Boolean = False
            If mCommon.CheckUserRight(311, bIsAuthorised, False) Then
                If Not mdsReceivableProduct Is Nothing Then
                End If
            Else
            End If
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub llblExistingGRN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblExistingGRN.Click
        Try
            Dim frmSearch As frmGRNSearch = New frmGRNSearch
            ' The search is narrowed to the reference shown in lblPO.
            frmSearch.POReference = lblPO.Text.Trim
            frmSearch.Text = "calritro connect - " & mCommon.GetResourceString("frmGRNSearch_text")
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterScreen
            frmSearch.ShowDialog()
            frmSearch.Dispose()
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' The busy pointer is restored in Finally, even when opening the print screen throws.
            Me.Cursor = cSession.BusyMousePointer
            Dim frmPrint As frmGRNPrint = New frmGRNPrint()
            ' The print screen gets the GRN and the delivery reference typed on this form.
            frmPrint.GRNID = iGRNID
            frmPrint.DeliveryRef = txtDeliveryRef.Text
            frmPrint.CalritroOwner = Me
            frmPrint.ShowDialog()
            frmPrint.Dispose()
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnStatusFinalise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatusFinalise.Click
        Try
            If False Then
                If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                    Exit Sub
                End If
            End If
            ' After finalising, bHasRights is cleared, so later actions check the user's rights
            ' again.
            FinaliseGRN()
            bHasRights = False
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            ' The history screen gets the code 8, the GRN ID and its reference text.
            Dim frmHistory As frmHistory = New frmHistory(8, iGRNID, lblReference.Text, "")
            frmHistory.CalritroOwner() = Me
            frmHistory.StartPosition = FormStartPosition.CenterScreen
            frmHistory.ShowDialog()
            frmHistory.Dispose()
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

  Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
    Try
      ' Only Enter triggers a lookup. Empty data or an empty scan box marks the key as handled and
      ' does nothing.
      If e.KeyCode = Keys.Enter Then
        If mdsReceivableProduct Is Nothing OrElse mdsReceivableProduct.Tables("tblProductList") Is Nothing OrElse mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 OrElse txtScanItem.Text.Trim = "" Then
          e.Handled = True
          Exit Sub
        End If

        ' The scanned text is passed with product -1, unlike the buttons, which pass the selected
        ' product.
        Dim f As New frmInternalReceiveSimple(txtScanItem.Text.Trim, -1, mdsReceivableProduct)
        If True Then
          ' Only the GRN ID is given, not the despatch or the despatching site the buttons pass.
          f.CalritroOwner = Me
          f.iCurrentGRNID = iGRNID
          f.StartPosition = FormStartPosition.CenterScreen

          ' The purchase order is fetched if missing, as the other receive paths do, before the
          ' modal dialog opens.
          If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
            mdsPurchaseOrder = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
          End If

          f.ShowDialog()
          f.Dispose()
          SetOrderQTY()
        Else
          txtScanItem.SelectAll()
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
    Try
      ' Rights are reset before the product search, so adding a product checks them again.
      bHasRights = False
      Dim f As New frmProductSearchForGRN(mdsReceivableProduct, iPurchaseOrderID, iGRNID, lblDespatchedSite.Tag, lblDespatchedSite.Text)
      f.CalritroOwner = Me
      f.StartPosition = FormStartPosition.CenterScreen
      f.ShowDialog()
      f.Dispose()
      ' The grid is rebound after the search closes, so products it added to mdsReceivableProduct
      ' appear, and their rows are recoloured.
      BindProductGrid(True)
      ColourGridRows()

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Public Function OpenGRN()
    Try
      ' Only a saved GRN (ID above 0) is opened; any other ID leaves the form as it is.
      If iGRNID > 0 Then
        mdsReceivedGoods = Nothing
        ' Mode 2 enables editing and clears Finalise before LoadGRN fills the data; the checks
        ' below may then lock the form again.
        iCurrentMode = 2
        ChangeMode()
        LoadGRN()
        ' Only a receipt against a purchase order checks that order's status; an internal receipt
        ' skips straight to enabling Print.
        If bIsInternalReceive = False Then

          Dim LoadPurchaseOrderInstrance As DataSet = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)

          ' Reads the first PurchaseOrder row, so the order must exist. An incomplete order locks
          ' data entry and buttons, and sets bCurrentCompleteFlag.
          If LoadPurchaseOrderInstrance.Tables("PurchaseOrder").Rows(0)("bComplete") = False Then
            EnableDataEntryFields(False)

            'Disable the add, cancel button when the po status is changed - STAR-4400
            '              - Editing of product or deleting of products is not allowed for products that have already been received -
            'STAR-4475: disable user to finalise the GRN if the PO status is changed to incomplete
            DisableButtonsForFinalisedGRN()

            bCurrentCompleteFlag = True
            MessageBox.Show("Changes are not allowed for " & lblReference.Text.Trim & " since purchase order " & lblPO.Text.Trim & " is incomplete.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Else
            ' Status 12 or 13 marks the GRN as not finalised. The lock and warning run only while
            ' bCurrentCompleteFlag is still False; for example, a second open with the flag
            ' already True skips both.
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
                  ' Finalise is enabled again when at least one product line has a received
                  ' quantity above 0; the loop stops at the first such line.
                  If mdsReceivableProduct.Tables("tblProductList").Rows.Count > 0 Then
                    For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                      If row("QTYReceived") > 0 Then
                        btnStatusFinalise.Enabled = True
                        'STAR-4477 added invisibility of the control
                        Exit For
                      End If
                    Next
                  End If
                End If
              End If
            Else
              IsStatusFinalised = True
            End If
          End If

          ' The order's status is kept in iPurchaseOrderStatusTypeID whichever branch ran.
          iPurchaseOrderStatusTypeID = LoadPurchaseOrderInstrance.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")
        End If
        ' Print is enabled for every GRN opened here, internal or not.
        btnPrint.Enabled = True


      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function

  ''' <summary>
  ''' A new receipt of the stock transfer despatch set through OutstandingInternal
  ''' (frmOutstandingDeliveries): a GRN header for the despatch at this site and the despatched lines
  ''' to receive; Save stores it (SaveInternalGRN).
  ''' </summary>
  Public Function OpenOutstanding()
    Try
      ' Runs only after OutstandingInternal has been set; otherwise it returns without changing
      ' the form.
      If Not bFormOutstandingInternal Then Exit Function
      ' Mode 3 runs first because ChangeMode clears the values; the header built below would
      ' otherwise be wiped.
      iCurrentMode = 3
      ChangeMode()
      bIsInternalReceive = True
      iGRNID = -1
      mdsGRN = New DataSet
      ' Asking GRNList for ID -1 gives the table's shape. The columns the header needs are then
      ' added if that shape lacks them.
      mdsGRN.Merge(Common.oWS.GRNList(iGRNID, cSession.DealerCode))
      If Not mdsGRN.Tables.Contains("tblGRN") Then mdsGRN.Tables.Add("tblGRN")
      Dim dt As DataTable = mdsGRN.Tables("tblGRN")
      For Each sColumn As String In {"GRNID", "SiteID", "DespatchID", "StockTransferID", "EmployeeID", "UpdatedEmployeeID"}
        If Not dt.Columns.Contains(sColumn) Then dt.Columns.Add(sColumn, GetType(Integer))
      Next
      If Not dt.Columns.Contains("DateReceived") Then dt.Columns.Add("DateReceived", GetType(Date))
      If Not dt.Columns.Contains("bComplete") Then dt.Columns.Add("bComplete", GetType(Boolean))
      ' Any rows are cleared, so tblGRN holds exactly one new header row, with GRNID -1 until it
      ' is saved.
      dt.Rows.Clear()
      Dim dr As DataRow = dt.NewRow
      dr("GRNID") = iGRNID
      dr("SiteID") = cSession.LogedInSiteID
      dr("DespatchID") = iDespatchID
      dr("EmployeeID") = cSession.LogedInEmployeeID
      dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
      dr("DateReceived") = Now
      dr("bComplete") = False
      ' SiteName, EmployeeName and StatusID1 are not added above, so the schema GRNList returns
      ' must already have them, or the assignment throws and the catch reports it.
      dr("SiteName") = cSession.LogedInSiteName
      dr("EmployeeName") = cSession.UserName
      dr("StatusID1") = 0
      dt.Rows.Add(dr)
      SetReleventLableNames()
      ' The Tags carry the IDs behind the labels. lblPO's Tag holds the despatch ID, since an
      ' internal receipt has no purchase order.
      lblReceivedAt.Tag = cSession.LogedInSiteID
      ReceivingSite = cSession.LogedInSiteID
      lblDespatchRef.Tag = iDespatchID
      lblPO.Tag = iDespatchID
      lblEmployee.Tag = cSession.LogedInEmployeeID
      dtpReceived.Value = Now
      ' The despatched lines are loaded after the header and labels are set, so the grid binds
      ' with the despatch ID already in place.
      LoadDespatchDetail()
      ' Save is enabled and the receipt marked unsaved; Print stays off until a saved GRN exists.
      btnSave.Enabled = True
      bIsSaved = False
      btnPrint.Enabled = False
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function

  ''' <summary>
  ''' The lines of the despatch received (DespatchProductListforGRN): outstanding is what was
  ''' despatched and is neither received nor disregarded, Total the received quantity at its price.
  ''' </summary>
  Private Sub LoadDespatchDetail()
    ' A fresh dataset on each call drops any lines loaded before. Without tblProductList, the
    ' method returns before rebinding the grid.
    mdsReceivableProduct = New DataSet
    mdsReceivableProduct.Merge(Common.oWS.DespatchProductListforGRN(iDespatchID, iGRNID, cSession.DealerCode))
    If Not mdsReceivableProduct.Tables.Contains("tblProductList") Then Exit Sub
    mdtGRNDetail = New DataTable
    ' mdtGRNDetail holds its own merged copy of the GRN detail rows.
    mdtGRNDetail.Merge(mdsReceivableProduct.Tables("tblGRNDetail"))
    For Each dr As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
      ' Outstanding = despatched − (received + disregarded); for example, 10 − (6 + 1) = 3.
      ' Appending "" turns DBNull into an empty string, which Val reads as 0. Lines with no
      ' QTYDespatched column keep their outstanding value.
      If dr.Table.Columns.Contains("QTYDespatched") Then dr("QTYOutstanding") = Val(dr("QTYDespatched") & "") - (Val(dr("QTYReceived") & "") + Val(dr("QTYDisregarded") & ""))
      ' Total = received × price; for example, 6 × 2.50 = 15.
      dr("Total") = Val(dr("QTYReceived") & "") * Val(dr("ProductPrice") & "")
    Next
    ' dvData holds the product list's default view; the grid is bound and coloured after it is
    ' set.
    dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView
    BindProductGrid()
    ColourGridRows()
  End Sub

    Private Sub ChangeMode()
        Try
            ' Each mode sets every button explicitly. A value outside 1 to 4 matches no case and
            ' leaves the buttons as they were.
            Select Case iCurrentMode
                Case 1 'No GRN
                    If False = True Then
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
                    btnSave.Enabled = False
                    btnStatusFinalise.Enabled = False
                    btnClose.Enabled = True
                    ' Mode 1 also clears the values, turns off data entry and clears the invoice
                    ' flag, so no receipt is left on screen.
                    ClearValues()
                    EnableDataEntryFields(False)
                    mbIsInvoice = False
                Case 4 'Open
                    ' Mode 4 is a view: History, Print and Advanced work, and nothing can be
                    ' received, priced or saved.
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
                    btnAdvancedOptions.Enabled = True
                    btnSave.Enabled = False
                    btnStatusFinalise.Enabled = False
                    btnClose.Enabled = True
                    EnableDataEntryFields(False)
                Case 2
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnCancel.Enabled = True
                    tsNew.Enabled = False
                    btnHistory.Enabled = True
                    btnPrint.Enabled = True
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    ' Price editing follows IsCostShow, so a user who cannot see costs cannot open
                    ' the price dialog.
                    btnEditPrice.Enabled = IsCostShow()
                    btnAddNew.Enabled = True
                    btnReceiveProducts.Enabled = True
                    btnSave.Enabled = True
                    btnAdvancedOptions.Enabled = True
                    ' Receive-from-file is switched on first. EnableReceiveFromFile then has the
                    ' final say, so it must run after this line.
                    ' Finalise starts disabled for an existing GRN. OpenGRN may enable it again
                    ' after checking the purchase order.
                    btnStatusFinalise.Enabled = False
                    btnClose.Enabled = True
                    EnableDataEntryFields(True)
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
                    ' A new receipt can be finalised at once, unlike an existing one in mode 2.
                    btnStatusFinalise.Enabled = True
                    'STAR-4477 added invisibility of the control
                    btnClose.Enabled = True
                    ' Mode 3 clears the values before data entry is enabled, so a new receipt
                    ' starts empty and outside invoice mode.
                    ClearValues()
                    EnableDataEntryFields(True)
                    mbIsInvoice = False
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function SetReleventLableNames()
        Try
            ' Only a receipt against a purchase order gets the "Purchase Order :" caption; an
            ' internal receipt keeps lblOrder's existing text.
            Select Case bIsInternalReceive
                Case True
                Case Else
                    lblOrder.Text = "Purchase Order :"
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
