' Lets a user create, open, receive goods against, save and finalise one goods receive note at a
' time, either against a supplier purchase order (external) or against a stock-transfer despatch
' (internal). The header is row 0 of mdsGRN. Goods picked in the receive dialogs collect in
' mdsReceivedGoods until a save sends both sets to the web service and replaces mdsGRN with the
' returned copy. iCurrentMode, applied by ChangeMode, decides which buttons and fields are usable,
' and ShowData redraws the screen from mdsGRN after each load or save. bIsInternalReceive is
' derived from whether the header has a DespatchID, and it picks the panel, the receive dialog,
' the save call and the grid filters.
Option Compare Text
Imports Calritro.View.Common

Public Class frmGRN_1
    Inherits callarel.frmBase
#Region "Properties"
    ''' <summary>
    ''' Holds the GRN header; every reader uses only row 0 of its "tblGRN" (or first) table, so that
    ''' row must be the GRN being edited.
    ''' </summary>
    Dim mdsGRN As DataSet
    Dim mdsPurchaseOrder As DataSet
    Dim mdsDespatch As DataSet
    Dim mdsHistory As DataSet

    ''' <summary>
    ''' Holds a Mode value; the constructor's literal 1 equals Mode.Start.
    ''' </summary>
    Dim iCurrentMode As Int32
    Dim iPurchaseOrderID As Integer
    ''' <summary>
    ''' -1 marks a GRN not yet saved; btnOpen loads only when the search returns a value above 0,
    ''' and Undo resets it to 0.
    ''' </summary>
    Dim iGRNID As Integer = -1
    Dim dsDespathList As DataSet
    Dim iDespatchID As Integer

    ''' <summary>
    ''' Chooses internal (despatch) versus external (purchase order) handling; ShowData recomputes
    ''' it from the header's DespatchID whenever a header is shown.
    ''' </summary>
    Dim bIsInternalReceive As Boolean
    ''' <summary>
    ''' Site that must equal the logged-in site before IsValidate allows a save, and before the
    ''' external receive dialog keeps its entry panels enabled.
    ''' </summary>
    Dim iProposedReceivingSite As Int32
    Dim bIsFinalised As Boolean
    Dim iStockTransferID As Integer
    Dim iPurchaseOrderStatusTypeID As Integer
    ''' <summary>
    ''' Set after any successful save; on close it triggers a refresh of the owning main form.
    ''' </summary>
    Dim iSSaved As Boolean

    ''' <summary>
    ''' Server copy of the received products, shown in the grids when mdsReceivedGoods holds no
    ''' pending receipts.
    ''' </summary>
    Dim dsReceived As DataSet
    ''' <summary>
    ''' Tracking lookups loaded once on Load; ShowRelevantFields uses them to decide which trackable
    ''' detail columns are shown and what their headers say.
    ''' </summary>
    Dim mdsProductClassTracking As DataSet
    Dim mdsTrackableFormat As DataSet

    ''' <summary>
    ''' These Object-typed properties are backed by typed fields, so an assigned value is converted
    ''' by late binding, and a value that cannot convert to the field's type throws
    ''' InvalidCastException at assignment.
    ''' </summary>
    Public Property DespatchID() As Object
        Set(ByVal Value As Object)
            iDespatchID = Value
        End Set
        Get
            Return iDespatchID
        End Get
    End Property
    Public Property IsInternalReceive() As Object
        Set(ByVal Value As Object)
            bIsInternalReceive = Value
        End Set
        Get
            Return bIsInternalReceive
        End Get
    End Property
    Public Property ReceivingSite() As Object
        Set(ByVal Value As Object)
            iProposedReceivingSite = Value
        End Set
        Get
            Return iProposedReceivingSite
        End Get

    End Property
    Public Property IsStatusFinalised() As Object
        Set(ByVal Value As Object)
            bIsFinalised = Value
        End Set
        Get
            Return bIsFinalised
        End Get

    End Property
    Public Property StockTransferID() As Object
        Set(ByVal Value As Object)
            iStockTransferID = Value
        End Set
        Get
            Return iStockTransferID
        End Get
    End Property
    ''' <summary>
    ''' Set True by OutstandinExternal and False by OutstandingInternal; OpenOutstanding reads it to
    ''' choose between the order branch and the despatch branch.
    ''' </summary>
    Dim bFromOutstandingExternal As Boolean
    ''' <summary>
    ''' Setting this prepares an outstanding external receive for the given purchase order ID, so it
    ''' must be set before OpenOutstanding is called.
    ''' </summary>
    Public Property OutstandinExternal() As Object
        Set(ByVal Value As Object)
            iPurchaseOrderID = Value
            bFromOutstandingExternal = True
            bIsInternalReceive = False


        End Set
        Get


        End Get

    End Property
    Dim bFormOutstandingInternal As Boolean
    ''' <summary>
    ''' Setting this prepares an outstanding internal receive for the given despatch ID and clears
    ''' the external flag, so OpenOutstanding takes its despatch branch.
    ''' </summary>
    Public Property OutstandingInternal() As Object
        Set(ByVal Value As Object)
            bFormOutstandingInternal = True
            bFromOutstandingExternal = False
            bIsInternalReceive = True
            DespatchID = Value
        End Set
        Get
        End Get

    End Property
    ''' <summary>
    ''' Receipts gathered by the receive dialogs but not yet saved; Nothing means none are pending.
    ''' It is cleared after a successful save, on Open and on Undo, and its pending changes decide
    ''' whether closing asks for confirmation.
    ''' </summary>
    Dim mdsReceivedGoods As DataSet
#End Region

#Region "Constructor"
    Public Sub New()

        MyBase.New()
        iCurrentMode = 1
        'This call is required by the designer.

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' The owner refresh happens only when iSSaved was set by a save during this form's lifetime.
    ''' </summary>
    Private Sub frmGRN_1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' CalritroOwner must be a frmMain, otherwise the cast throws. The error is shown as a
            ' message and the form still closes.
            If iSSaved Then
                CType(Me.CalritroOwner, frmMain).RefreshSalesData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Starts in Start mode and loads the tracking lookups before any grid needs them; the cursor
    ''' is restored in Finally whether or not a call fails.
    ''' </summary>
    Public Sub frmGRN_1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "")
            iCurrentMode = Mode.Start
            ChangeMode()
            LoadProductClassTracking()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub
    ''' <summary>
    ''' Pending receipts are dropped after a successful save because they are now stored on the
    ''' server; later grid reads fall back to the server copy.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If SaveChanges() Then
                MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' These run after the save has already switched to View mode, so they turn
                ' Finalise back on, which View had just disabled.
                btnPreview.Enabled = True
                btnFinalise.Enabled = True
                mdsReceivedGoods = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The GRNID returned by the search dialog decides whether anything loads; a value of 0 or less
    ''' leaves the screen as it was.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        Try
            Dim frm As New frmGRNSearch()
            frm.Text = "calritro connect - " & mCommon.GetResourceString("frmGRNSearch_text")
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            iGRNID = frm.GRNID
            frm.Dispose()
            If iGRNID > 0 Then
                Dim dsTempPO As DataSet

                ' Pending receipts belong to the previous GRN, so they are dropped before the
                ' chosen one is shown.
                mdsReceivedGoods = Nothing
                iCurrentMode = Mode.View
                ChangeMode()
                ' LoadGRN must run before the order lookup below, because ShowData sets
                ' bIsInternalReceive and iPurchaseOrderID from the loaded header.
                LoadGRN()
                If Not bIsInternalReceive Then
                    'To get PO status
                    dsTempPO = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                    ' Status type 12 counts as not finalised and every other status counts as
                    ' finalised; the raw status is kept for the rights check in btnReceiveGoods.
                    If dsTempPO.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID") = 12 Then
                        IsStatusFinalised = False
                    Else
                        IsStatusFinalised = True
                    End If
                    iPurchaseOrderStatusTypeID = dsTempPO.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID")
                End If
                btnPreview.Enabled = True
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            iCurrentMode = Mode.Edit
            ChangeMode()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the IDs, fills a blank header through CreateNewGRN, then opens the outstanding
    ''' deliveries list modally with this form as its owner; the mode is not changed here.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Try
            iGRNID = -1
            iPurchaseOrderID = 0
            CreateNewGRN()
            Dim frm As New frmOutstandingDeliveries()
            frm.FromGRN = True
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Undo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closing asks for confirmation only outside View mode and only when pending receipts hold
    ''' unsaved changes; No is the default button, so pressing Enter keeps the form open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If iCurrentMode <> Mode.View Then
                Dim changes As DataSet
                If mdsReceivedGoods Is Nothing Then
                    Me.Close()
                    Exit Sub
                End If
                ' GetChanges returns Nothing when no row has changed, so an untouched pending set
                ' closes without asking.
                changes = mdsReceivedGoods.GetChanges()
                If Not changes Is Nothing Then

                    If (MessageBox.Show("Do you want to exit without saving?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes) Then
                        Me.Close()
                    End If
                Else
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Internal receives always open frmReceiveInternal, while external receives need a purchase
    ''' order and must pass a status gate. Any pending receipts are handed to the dialog so earlier
    ''' picks can be revised, and whatever the dialog holds afterwards becomes the new pending set.
    ''' </summary>
    Private Sub btnReceiveGoods_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceiveGoods.Click
        Try
            If IsInternalReceive Then
                Dim frm As frmReceiveInternal = New frmReceiveInternal()
                frm.DespatchID = DespatchID
                frm.GRNID = iGRNID
                If Not mdsReceivedGoods Is Nothing Then
                    frm.mdsReceivableGoods = mdsReceivedGoods
                End If
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                mdsReceivedGoods = frm.mdsReceivableGoods
                btnSave.Enabled = True
                frm.Dispose()
            Else
                ' An order ID of 0 means no order has been chosen; btnNew and Undo both reset it
                ' to 0.
                If iPurchaseOrderID = 0 Then
                    MessageBox.Show("Please select a Purchase Order for new GRN", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'Access right by the status of the PO
                If Not IsStatusFinalised Then
                    If iPurchaseOrderStatusTypeID = 9 Then
                        If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                            MessageBox.Show("User doesn’t have rights to receive this purchase order." + ControlChars.CrLf + _
                                            "Only finlised purchase orders can be received.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Only finlised Purchase orders can be received.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
                Dim frmExternal As New frmReceive()
                frmExternal.iCurrentGRNID = iGRNID
                frmExternal.iCurrentPurchaseOrderID = iPurchaseOrderID
                frmExternal.iCurrentSupplierID = txtSupplier.Tag

                If Not mdsReceivedGoods Is Nothing Then
                    frmExternal.mdsReceivableGoods = mdsReceivedGoods
                End If
                ' At a site other than the receiving site the dialog opens with both entry panels
                ' disabled, so nothing can be entered in them there.
                If mCommon.LogedInSiteID <> ReceivingSite Then
                    frmExternal.pnlTrackable.Enabled = False
                    frmExternal.pnlNonTrackable.Enabled = False
                End If
                frmExternal.StartPosition = FormStartPosition.CenterScreen


                frmExternal.ShowDialog()
                mdsReceivedGoods = frmExternal.mdsReceivableGoods
                frmExternal.Dispose()
                ' Adds ordered quantities to the returned detail rows before the save button is
                ' enabled.
                SetOrderQTY()
                btnSave.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnFinalise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinalise.Click
        Try
            FinaliseGRN()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The preview is shown modeless with this form as owner, so the GRN form stays usable while
    ''' the preview is open.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Dim frm As New frmGRNPrint()
            frm.GRNID = iGRNID
            frm.CalritroOwner = Me
            frm.Show()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub
    ''' <summary>
    ''' Tab 0 needs no refresh. Tab 1 rebinds the items grid and then calls the MouseUp handler with
    ''' Nothing arguments, which it does not read, to bring the trackable detail grid in line with
    ''' the current row. Tab 2 reloads history on every visit.
    ''' </summary>
    Private Sub tbGRN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGRN.SelectedIndexChanged
        Try
            Select Case (tbGRN.SelectedIndex)
                Case 0
                Case 1
                    Me.ShowReceivedItems()
                    dgReceivedItems_MouseUp(Nothing, Nothing)
                Case 2
                    Me.ShowHistory()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub btnOutstanding_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim frm As New frmOutstandingDeliveries()
            frm.FromGRN = True
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub dgReceivedItems_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgReceivedItems.MouseUp
        Try
            ' CurrentRowIndex is -1 when the grid has no current row; the detail grid is then
            ' restyled and unbound.
            If dgReceivedItems.CurrentRowIndex = -1 Then
                mCommon.GridStyling(dgReceivedTrackableDetail, "Received trackable item details")
                dgReceivedTrackableDetail.DataSource = Nothing
                Exit Sub
            End If

            Dim bmDespachdetail As CurrencyManager = CType(Me.BindingContext(dgReceivedItems.DataSource), CurrencyManager)

            Dim drvDespachdetail As DataRowView = CType(bmDespachdetail.Current, DataRowView)
            ' Trackable products shrink the items grid to 243 pixels to make room for the detail
            ' grid, while other products restore it to 412 and hide the detail. Pending receipts
            ' take priority over the server copy as the detail source.
            If CBool(drvDespachdetail.Row("bTrackable")) Then

                dgReceivedItems.Height = 243
                dgReceivedTrackableDetail.Visible = True
                Me.BindReceivedTrackableItemDetail(IIf(mdsReceivedGoods Is Nothing, dsReceived, mdsReceivedGoods))
            Else
                dgReceivedItems.Height = 412
                dgReceivedTrackableDetail.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Builds a blank header: GRNList called with -1 supplies the table, and the added row stays in
    ''' Added state, which SetValues relies on to set StatusID 1. Returns True once the employee
    ''' lookup succeeds. A SOAP fault returns False after showing its message, and any other error
    ''' is shown by the outer handler with False returned.
    ''' </summary>
    Private Function CreateNewGRN() As Boolean
        Try
            Dim ds As DataSet
            Dim dr As DataRow

            mdsGRN = Common.oWS.GRNList(-1, cSession.DealerCode)
            dr = mdsGRN.Tables("tblGRN").NewRow()

            ' The row is added before the screen is filled, so later steps always find a row 0 in
            ' tblGRN.
            mdsGRN.Tables("tblGRN").Rows.Add(dr)

            Dim dsSite As DataSet
            dsSite = Common.oWS.SiteList(mCommon.LogedInSiteID, cSession.DealerCode)


            Dim authentiate As New ws.cCalritroAuthentication

            Try
                With authentiate
                    .UserName = cSession.UserName
                    .Password = cSession.Password
                End With

                ' The credentials are placed on the shared service object before GetEmployee, so
                ' they are in place for that call and for the later calls that use the same
                ' object.
                Common.oWS.cCalritroAuthenticationValue = authentiate
                ds = Common.oWS.GetEmployee(mCommon.LogedInEmployeeID, cSession.DealerCode)
                CreateNewGRN = True

            Catch soapEx As System.Web.Services.Protocols.SoapException
                ' The fault is recognised only by its message text; a SOAP fault matching neither
                ' text returns False without any message.
                If soapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                CreateNewGRN = False

                Exit Function
            Catch ex As Exception
                Throw ex
            End Try


            ' The new reference comes from GetNextReference for the logged-in site and
            ' workstation. The fields below read row 0 of the site and employee results, so an
            ' empty result throws and is reported by the outer handler.
            txtReference.Text = mCommon.GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, 8)
            txtReceivedProducts.Text = "<Non received>"
            txtReceivedValue.Text = "0.00"
            txtReceivedAt.Text = dsSite.Tables("tblSite").Rows(0).Item("Name")
            txtReceivedAt.Tag = dsSite.Tables("tblSite").Rows(0).Item("SiteID")

            txtEmployee.Text = ds.Tables("tblEmployee").Rows(0).Item("FullName")
            txtEmployee.Tag = ds.Tables("tblEmployee").Rows(0).Item("EmployeeID")
            txtGRNStatus.Text = "Created"
            Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "") & " [" & txtReference.Text & "]"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Only the controls named in the chosen case change, and every other control keeps its
    ''' previous state, so what the screen allows also depends on the mode it came from. Mode.NewGRN
    ''' additionally wipes every field through ClearValues.
    ''' </summary>
    Private Function ChangeMode()
        Try
            Select Case iCurrentMode
                Case Mode.Start
                    btnOpen.Enabled = True
                    btnEdit.Enabled = False
                    btnPreview.Enabled = False
                    btnReceiveGoods.Enabled = False
                    btnNew.Enabled = True
                    btnFinalise.Enabled = False

                    btnCancel.Enabled = False
                    btnSave.Enabled = False
                ' View leaves Finalise disabled even for a saved GRN; afterwards ShowData may also
                ' disable Receive Goods and Edit for a completed GRN.
                Case Mode.View
                    btnEdit.Enabled = True
                    btnReceiveGoods.Enabled = True
                    btnNew.Enabled = False
                    btnSave.Enabled = False
                    btnCancel.Enabled = True
                    btnOpen.Enabled = False
                    btnPreview.Enabled = True
                    btnFinalise.Enabled = False
                    txtCourier.ReadOnly = True
                    txtDespatchNote.ReadOnly = True
                    txtDespatchReference.ReadOnly = True
                    txtInvoiceNo.ReadOnly = True
                    txtNote.ReadOnly = True
                    dtpDespatch.Enabled = False
                    dtpExpected.Enabled = False
                    dtpReceived.Enabled = False
                    dtpDespatchDate.Enabled = False
                    txtDespatchCourier.ReadOnly = True
                    txtDespatchInvoiceNo.ReadOnly = True
                ' Edit opens the header and despatch text fields for change, while the despatched
                ' site, the despatch number and the despatch date stay locked. txtDespatchRef is
                ' set twice, and the later assignment wins, so it ends read-only.
                Case Mode.Edit
                    btnEdit.Enabled = False
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnSave.Enabled = True
                    btnFinalise.Enabled = True
                    btnCancel.Enabled = True
                    txtDespatchNote.ReadOnly = False
                    dtpDespatch.Enabled = True
                    txtDespatchReference.ReadOnly = False
                    txtCourier.ReadOnly = False
                    txtInvoiceNo.ReadOnly = False
                    txtNote.ReadOnly = False
                    txtDespatchedSite.ReadOnly = True
                    txtDespatchNo.ReadOnly = True
                    dtpDespatchDate.Enabled = False
                    txtDespatchRef.ReadOnly = False
                    txtDespatchCourier.ReadOnly = False
                    txtDespatchCourier.Enabled = True
                    txtDespatchInvoiceNo.ReadOnly = False
                    txtDespatchInvoiceNo.Enabled = True


                    'added during GRNEdit
                    txtDespatchNote.ReadOnly = False
                    txtDespatchRef.ReadOnly = True
                    dtpDespatchDate.Enabled = False
                    txtInvoiceNo.ReadOnly = False
                    txtNote.ReadOnly = False
                    txtNote.Enabled = True
                    dtpDespatch.Enabled = True
                    dtpExpected.Enabled = True
                    dtpReceived.Enabled = True

                    txtDespatchCourier.ReadOnly = False
                    txtDespatchInvoiceNo.ReadOnly = False
                    txtDespatchReference.ReadOnly = False
                    txtCourier.ReadOnly = False


                Case Mode.NewGRN
                    btnSave.Enabled = True
                    btnCancel.Enabled = True
                    btnNew.Enabled = False
                    btnEdit.Enabled = False
                    btnPreview.Enabled = False
                    btnFinalise.Enabled = False
                    'Enable din Order Number and GRN numbers
                    txtDespatchNote.ReadOnly = False
                    txtInvoiceNo.ReadOnly = False

                    txtDespatchReference.ReadOnly = False
                    txtCourier.ReadOnly = False
                    txtNote.ReadOnly = False
                    dtpDespatch.Enabled = True
                    dtpExpected.Enabled = True
                    dtpReceived.Enabled = True
                    'Disabled screen fields
                    ClearValues()

            End Select

        Catch ex As Exception
            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Replaces the header with the server copy for iGRNID and redraws it; the caller sets the mode
    ''' before calling.
    ''' </summary>
    Private Function LoadGRN()
        Try
            mdsGRN = Common.oWS.GRNList(iGRNID, cSession.DealerCode)
            ShowData()
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Returns False (the default) when validation fails. The save button is disabled before the
    ''' save call, so a refused save leaves it disabled until a receive or a mode change enables it
    ''' again.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Try

            If IsValidate() Then
                btnSave.Enabled = False
                If bIsInternalReceive Then
                    Return SaveInternalGRN()
                Else
                    Return SaveExternalGRN()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Copies the screen into the header, then sends only changed rows: GetChanges of the header
    ''' and, when receipts are pending, of the goods set, with changesGoods left as Nothing
    ''' otherwise. On success the returned set replaces mdsGRN, and the GRNID the server assigned is
    ''' read from it after ShowData.
    ''' </summary>
    Private Function SaveExternalGRN() As Boolean
        Try
            Dim changes As DataSet
            Dim changesGoods As DataSet
            SetValues()

            If Not mdsReceivedGoods Is Nothing Then
                changesGoods = mdsReceivedGoods.GetChanges()
            End If
            changes = mdsGRN.GetChanges()
            ' As frmGRN sends it: the order itself is not sent with an order's GRN. Trackable numbers
            ' already in the system come back in sTrackableError, and then nothing is saved.
            Dim sTrackableError As String = ""
            Dim dsSaved As DataSet = Common.oWS.GRNSave(changes, changesGoods, Nothing, sTrackableError, cSession.DealerCode)
            If sTrackableError <> "" Then
                ' Each semicolon in the returned list becomes a line break, so "A1;B2" shows A1
                ' and B2 on separate lines.
                MessageBox.Show("Cannot save GRN. Following trackable numbers are already exist in the system." & sTrackableError.Replace(";", vbNewLine), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            mdsGRN = dsSaved

            ' Switching to View and redrawing from the server copy means the user sees the values
            ' the service returned, not the values that were typed.
            iCurrentMode = Mode.View
            ChangeMode()
            ShowData()
            iGRNID = mdsGRN.Tables("tblGRN").Rows(0).Item("GRNID")
            iSSaved = True
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes the screen into header row 0 for the current receive type, with GRNTypeID 2 for
    ''' internal and 1 for external. Status follows the row state: a new row becomes 1, and a saved
    ''' row becomes 2 unless it is already 3, so a 3 set by FinaliseGRN survives. Example: a loaded
    ''' GRN at status 2 that is being finalised is set to 3, skips the ElseIf and is sent as 3.
    ''' </summary>
    Private Function SetValues()
        Try
            If IsInternalReceive Then
                With mdsGRN.Tables("tblGRN").Rows(0)
                    .Item("StockTransferID") = Me.StockTransferID
                    .Item("DespatchID") = txtDespatchRef.Tag
                    .Item("DateDespatched") = dtpDespatchDate.Value
                    .Item("DespatchRef") = txtDespatchRef.Text
                    .Item("SiteID") = txtReceivedAt.Tag
                    .Item("DateReceived") = dtpReceived.Value
                    .Item("Reference") = txtReference.Text
                    .Item("CourierName") = txtDespatchCourier.Text
                    .Item("Note") = txtNote.Text
                    .Item("InvoiceNumber") = txtDespatchInvoiceNo.Text
                    .Item("EmployeeID") = txtEmployee.Tag
                    .Item("GRNTypeID") = 2
                    If .RowState = DataRowState.Added Then
                        .Item("StatusID") = 1 '1=created
                    ElseIf .Item("StatusID") <> 3 Then
                        .Item("StatusID") = 2 '2=partially received
                    End If
                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    .Item("DateExpected") = dtpExpected.Value
                End With
            Else
                With mdsGRN.Tables("tblGRN").Rows(0)
                    .Item("SiteID") = txtReceivedAt.Tag
                    .Item("SupplierID") = txtSupplier.Tag
                    .Item("DateReceived") = dtpReceived.Value
                    .Item("DateDespatched") = dtpDespatch.Value
                    .Item("GRNTypeID") = 1
                    .Item("PurchaseOrderID") = txtPO.Tag
                    .Item("DespatchID") = DBNull.Value
                    ' A courier text box with no Tag is stored as DBNull rather than Nothing.
                    .Item("CourierID") = IIf(txtCourier.Tag Is Nothing, DBNull.Value, txtCourier.Tag)
                    .Item("Reference") = txtReference.Text
                    .Item("Note") = txtNote.Text
                    .Item("InvoiceNumber") = txtInvoiceNo.Text
                    .Item("EmployeeID") = txtEmployee.Tag
                    If .RowState = DataRowState.Added Then
                        .Item("StatusID") = 1 '1=created
                    ElseIf .Item("StatusID") <> 3 Then
                        .Item("StatusID") = 2  '2=partially received
                    End If

                    .Item("DateExpected") = dtpExpected.Value
                    .Item("DespatchNoteNo") = txtDespatchNote.Text
                    .Item("DespatchRef") = txtDespatchReference.Text
                    .Item("CourierName") = txtCourier.Text
                    .Item("InvoiceNumber") = txtInvoiceNo.Text

                    .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End With
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Decides the receive type from the header's DespatchID, where DBNull means external. It then
    ''' fills the matching panel and the receiving site, and for external GRNs it sets
    ''' iPurchaseOrderID, which btnOpen uses next. Fields read without a DBNull check, such as Note,
    ''' InvoiceNumber and DespatchNoteNo, must be non-null in the returned row or the assignment
    ''' throws.
    ''' </summary>
    Private Function ShowData()
        Try


            Dim dr As DataRow = mdsGRN.Tables(0).Rows(0)

            If dr.Item("DespatchID") Is System.DBNull.Value Then
                bIsInternalReceive = False
            Else
                bIsInternalReceive = True
            End If
            If bIsInternalReceive = False Then

                SetReleventLableNames()

                txtReceivedAt.Tag = dr.Item("SiteID")
                txtReceivedAt.Text = dr.Item("SiteName")
                ReceivingSite = dr.Item("SiteID")

                txtSupplier.Tag = dr.Item("SupplierID")

                If Not dr.Item("SupplierName") Is System.DBNull.Value Then
                    txtSupplier.Text = dr.Item("SupplierName")
                End If

                dtpReceived.Value = dr.Item("DateReceived")
                dtpDespatch.Value = dr.Item("DateDespatched")
                txtPO.Tag = dr.Item("PurchaseOrderID")
                iPurchaseOrderID = dr.Item("PurchaseOrderID")
                txtPO.Text = dr.Item("POReference")

                If Not dr.Item("Courier") Is System.DBNull.Value Then
                    txtCourier.Text = dr.Item("Courier")
                End If
                txtCourier.Tag = dr.Item("CourierID")
                txtReference.Text = dr.Item("Reference")
                txtGRNStatus.Text = dr.Item("GRNStatus")
                txtNote.Text = dr.Item("Note")
                txtInvoiceNo.Text = dr.Item("InvoiceNumber")
                txtEmployee.Tag = dr.Item("EmployeeID")
                txtEmployee.Text = dr.Item("EmployeeName")
                If Not dr.Item("OrderStatus") Is System.DBNull.Value Then
                    txtOrderStatus.Text = dr.Item("OrderStatus")
                End If

                txtDespatchNote.Text = dr.Item("DespatchNoteNo")
                txtDespatchReference.Text = dr.Item("DespatchRef")
                If Not dr.Item("CourierName") Is System.DBNull.Value Then txtCourier.Text = dr.Item("CourierName")
                txtInvoiceNo.Text = dr.Item("InvoiceNumber")
                Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "") & " [" & txtReference.Text & "]"
                ' Shows received against ordered product counts, so 3 received of 5 ordered
                ' displays "3/5".
                txtReceivedProducts.Text = dr.Item("ReceivedProduct") & "/" & dr.Item("OrderedProduct")

            ElseIf bIsInternalReceive = True Then
                SetReleventLableNames()

                txtReceivedAt.Tag = dr.Item("SiteID")
                txtReceivedAt.Text = dr.Item("SiteName")
                ReceivingSite = dr.Item("SiteID")

                txtReference.Text = dr.Item("Reference")
                txtGRNStatus.Text = dr.Item("GRNStatus")
                dtpReceived.Value = dr.Item("DateReceived")
                dtpDespatchDate.Value = dr.Item("DateDespatched")
                txtDespatchRef.Text = dr.Item("DespatchRef")
                txtDespatchRef.Tag = dr.Item("DespatchID")
                If Not dr.Item("CourierName") Is System.DBNull.Value Then txtDespatchCourier.Text = dr.Item("CourierName")
                txtDespatchInvoiceNo.Text = dr.Item("InvoiceNumber")
                txtNote.Text = dr.Item("Note")

                txtEmployee.Tag = dr.Item("EmployeeID")
                txtEmployee.Text = dr.Item("EmployeeName")

                DespatchID = dr.Item("DespatchID")
                txtPO.Text = dr.Item("StockTransferRef")
                StockTransferID = dr.Item("StocktransferID")
                txtPO.Tag = dr.Item("DespatchID")
                txtOrderStatus.Text = dr.Item("TransferStatusName")
                Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "") & " [" & txtReference.Text & "]"
                ' Internal receives show received against despatched counts in the same
                ' received/despatched form.
                txtReceivedProducts.Text = dr.Item("ReceivedProduct") & "/" & dr.Item("DespatchedProduct")
            End If


            ' A null received value shows as "0.00". StatusID1 of 3 locks Receive Goods and Edit
            ' whatever ChangeMode set just before.
            txtReceivedValue.Text = IIf(dr.Item("ReceivedValue") Is System.DBNull.Value, "0.00", dr.Item("ReceivedValue"))
            If dr.Item("StatusID1") = 3 Then 'completed
                btnReceiveGoods.Enabled = False
                btnEdit.Enabled = False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Visits only the direct children of five panels. The type tests use Is on exact types, so a
    ''' control derived from TextBox or DateTimePicker is not matched by those branches, and
    ''' CurrencyTextBox has its own test in pnlMain only. Text boxes in pnlData, pnlDespatch and
    ''' pnlPO also become read-only, and pickers in pnlMain, pnlDespatch and pnlPO are disabled, so
    ''' a later mode must re-enable whatever it needs.
    ''' </summary>
    Private Function ClearValues()
        Try
            Dim objCtrl As Control
            For Each objCtrl In pnlMain.Controls
                If objCtrl.GetType Is GetType(TextBox) Then
                    objCtrl.Text = ""
                    objCtrl.Tag = Nothing
                ElseIf objCtrl.GetType Is GetType(DateTimePicker) Then
                    CType(objCtrl, DateTimePicker).Value = Now
                    CType(objCtrl, DateTimePicker).Enabled = False
                End If
                Console.WriteLine(objCtrl.Name)
                If objCtrl.GetType Is GetType(CurrencyTextBox) Then
                    objCtrl.Text = ""
                    objCtrl.Tag = Nothing
                    CType(objCtrl, CurrencyTextBox).ReadOnly = True
                End If
            Next


            For Each objCtrl In pnlData.Controls
                If objCtrl.GetType Is GetType(TextBox) Then
                    objCtrl.Text = ""
                    objCtrl.Tag = Nothing
                    CType(objCtrl, TextBox).ReadOnly = True
                ElseIf objCtrl.GetType Is GetType(DateTimePicker) Then
                    CType(objCtrl, DateTimePicker).Value = Now
                End If
            Next
            For Each objCtrl In pnlDespatch.Controls
                If objCtrl.GetType Is GetType(TextBox) Then
                    objCtrl.Text = ""
                    objCtrl.Tag = Nothing
                    CType(objCtrl, TextBox).ReadOnly = True
                ElseIf objCtrl.GetType Is GetType(DateTimePicker) Then
                    CType(objCtrl, DateTimePicker).Value = Now
                    CType(objCtrl, DateTimePicker).Enabled = False
                End If
            Next
            For Each objCtrl In pnlCommon.Controls
                If objCtrl.GetType Is GetType(TextBox) Then
                    objCtrl.Text = ""
                    objCtrl.Tag = Nothing
                ElseIf objCtrl.GetType Is GetType(DateTimePicker) Then
                    CType(objCtrl, DateTimePicker).Value = Now
                End If
            Next
            For Each objCtrl In pnlPO.Controls
                If objCtrl.GetType Is GetType(TextBox) Then
                    objCtrl.Text = ""
                    objCtrl.Tag = Nothing
                    CType(objCtrl, TextBox).ReadOnly = True
                ElseIf objCtrl.GetType Is GetType(DateTimePicker) Then
                    CType(objCtrl, DateTimePicker).Value = Now
                    CType(objCtrl, DateTimePicker).Enabled = False


                End If
            Next
            txtReceivedValue.GetType()
            Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "")
            btnNew.Focus()
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Forgets the current GRN, order, despatch and pending receipts, clears the screen and returns
    ''' to Start mode; no web service call is made, so nothing changes on the server.
    ''' </summary>
    Private Function Undo()
        Try
            iPurchaseOrderID = 0
            iGRNID = 0
            iDespatchID = 0
            mdsReceivedGoods = Nothing

            btnReceiveGoods.Enabled = False
            ClearValues()
            iCurrentMode = Mode.Start
            ChangeMode()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The parameter hides the field of the same name. Fills the internal panel from row 0 of the
    ''' despatch list, sets the receiving site that IsValidate checks, and treats DespatchStatusID 2
    ''' as finalised. Returns False only for a SOAP fault on the employee lookup and True otherwise;
    ''' on True, OpenOutstanding enables Save.
    ''' </summary>
    Private Function DespatchListForGRN(ByVal iDespatchID As Integer) As Boolean
        Try
            dsDespathList = Common.oWS.DespatchlistForGRN(iDespatchID, cSession.DealerCode)

            Dim dsEmployee As DataSet
            Dim dsSite As DataSet
            dsSite = Common.oWS.SiteList(mCommon.LogedInSiteID, cSession.DealerCode)

            Dim authentiate As New ws.cCalritroAuthentication
            Try
                With authentiate
                    .UserName = cSession.UserName
                    .Password = cSession.Password
                End With

                Common.oWS.cCalritroAuthenticationValue = authentiate
                dsEmployee = Common.oWS.GetEmployee(mCommon.LogedInEmployeeID, cSession.DealerCode)
                DespatchListForGRN = True

            Catch soapEx As System.Web.Services.Protocols.SoapException
                If soapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                Return False
            Catch ex As Exception
                Throw ex
            End Try

            txtPO.Text = dsDespathList.Tables("tblDespatch").Rows(0).Item("StockTransferREF")
            txtPO.Tag = dsDespathList.Tables("tblDespatch").Rows(0).Item("DespatchID")
            txtOrderStatus.Text = dsDespathList.Tables("tblDespatch").Rows(0).Item("StatusName")
            StockTransferID = dsDespathList.Tables("tblDespatch").Rows(0).Item("StockTransferID")
            txtDespatchedSite.Text = dsDespathList.Tables("tblDespatch").Rows(0).Item("DespatchingSite")
            dtpDespatchDate.Value = dsDespathList.Tables("tblDespatch").Rows(0).Item("DespatchDate")
            txtDespatchRef.Text = dsDespathList.Tables("tblDespatch").Rows(0).Item("Reference")
            txtDespatchRef.Tag = dsDespathList.Tables("tblDespatch").Rows(0).Item("DespatchID")
            If Not dsDespathList.Tables("tblDespatch").Rows(0).Item("CourierName") Is DBNull.Value Then
                txtDespatchCourier.Text = dsDespathList.Tables("tblDespatch").Rows(0).Item("CourierName")
            End If
            txtDespatchCourier.Tag = dsDespathList.Tables("tblDespatch").Rows(0).Item("Courier")
            dtpDespatch.Value = dsDespathList.Tables("tblDespatch").Rows(0).Item("DespatchDate")

            ReceivingSite = dsDespathList.Tables("tblDespatch").Rows(0).Item("ReceivingSiteID")
            ' Only DespatchStatusID 2 marks the despatch as finalised; every other value clears
            ' the flag.
            If dsDespathList.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = 2 Then
                IsStatusFinalised = True
            Else
                IsStatusFinalised = False
            End If

            txtReference.Text = mCommon.GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, 8)
            txtReceivedProducts.Text = "<None recieved>"
            txtReceivedValue.Text = "0.00"
            txtReceivedAt.Text = dsSite.Tables("tblSite").Rows(0).Item("Name")
            txtReceivedAt.Tag = dsSite.Tables("tblSite").Rows(0).Item("SiteID")

            txtEmployee.Text = dsEmployee.Tables("tblEmployee").Rows(0).Item("FullName")
            txtEmployee.Tag = dsEmployee.Tables("tblEmployee").Rows(0).Item("EmployeeID")
            Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "") & " [" & txtReference.Text & "]"
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Unlike the external save, this sends the whole header and the whole pending goods set rather
    ''' than their changes, and it takes no trackable error list; the returned set replaces mdsGRN.
    ''' </summary>
    Private Function SaveInternalGRN() As Boolean
        Try
            SetValues()
            mdsGRN = Common.oWS.InternalGRNSave(mdsGRN, mdsReceivedGoods, cSession.DealerCode)

            iCurrentMode = Mode.View
            ChangeMode()
            ShowData()
            iGRNID = mdsGRN.Tables("tblGRN").Rows(0).Item("GRNID")
            iSSaved = True
            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Marks the header as status 3 and saves it through the normal path, and the confirmation
    ''' defaults to No. SetValues keeps the 3 for a saved row, while a row still in Added state
    ''' would be reset to 1.
    ''' </summary>
    Private Function FinaliseGRN()
        Try
            If MessageBox.Show("Once finalised you cannot make changes to this GRN. " + vbCrLf + _
                               "Do you wish to proceed?", "calritro connect", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                Dim drRow As DataRow = mdsGRN.Tables("tblGRN").Rows(0)
                drRow.Item("StatusID") = 3
                SaveChanges()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' For a saved header at status 3, locks Edit and Receive Goods; a row still in Added state is
    ''' left alone.
    ''' </summary>
    Private Function CheckFinalise() As Object
        Try
            Dim dr As DataRow = mdsGRN.Tables(0).Rows(0)
            If dr.RowState = DataRowState.Added Then
            ElseIf dr.Item("StatusID") = 3 Then 'completed
                btnEdit.Enabled = False
                btnReceiveGoods.Enabled = False

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Passes the order ID, the despatch ID and the flag to the service and returns its result
    ''' unchanged.
    ''' </summary>
    Private Function CheckOutstandingExternal(ByVal bExternal As Integer) As Integer
        Try

            Return Common.oWS.GRNOutstandingCheck(iPurchaseOrderID, iDespatchID, bExternal, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns False (the default) when no purchase order is set, and False after a SOAP fault on
    ''' the employee lookup, so OpenOutstanding stops before enabling Save. Otherwise it fills the
    ''' external panel from the order, its supplier, the logged-in site and the employee, and
    ''' records the order's status for btnReceiveGoods.
    ''' </summary>
    Private Function CreateNewGRNForOutstanding() As Boolean
        Try
            Dim dsTemp As DataSet
            Dim dsEmployee As DataSet
            Dim dsSite As DataSet
            Dim dsSupplier As DataSet

            If iPurchaseOrderID = 0 Then

                Exit Function
            End If

            'To get details of GRNDetail table
            dsTemp = Common.oWS.PurchaseOrderGRNList(iPurchaseOrderID, cSession.DealerCode)
            'To get PO details
            mdsPurchaseOrder = Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
            'get site and employee details 
            dsSite = Common.oWS.SiteList(mCommon.LogedInSiteID, cSession.DealerCode)

            Dim authentiate As New ws.cCalritroAuthentication
            Try
                With authentiate
                    .UserName = cSession.UserName
                    .Password = cSession.Password
                End With

                Common.oWS.cCalritroAuthenticationValue = authentiate
                dsEmployee = Common.oWS.GetEmployee(mCommon.LogedInEmployeeID, cSession.DealerCode)
                CreateNewGRNForOutstanding = True

            Catch soapEx As System.Web.Services.Protocols.SoapException
                If soapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                Return False
            Catch ex As Exception
                Throw ex
            End Try

            'Show PO Details
            ReceivingSite = mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("SiteID")

            'To get PO status
            If (mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID") = 6 _
                Or _
                mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID") = 8) Then
                IsStatusFinalised = True
            Else
                IsStatusFinalised = False
            End If

            iPurchaseOrderStatusTypeID = mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID")
            'in GRN = external receive order

            txtPO.Tag = iPurchaseOrderID
            txtPO.Text = mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("Reference")
            dsSite = Common.oWS.SiteList(mCommon.LogedInSiteID, cSession.DealerCode)

            txtReference.Text = mCommon.GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, 8)

            ' The supplier name is looked up separately by the order's SupplierID and taken from
            ' row 0 of the first table.
            txtSupplier.Tag = mdsPurchaseOrder.Tables(0).Rows(0).Item("SupplierID")
            dsSupplier = Common.oWS.SupplierList(CInt(txtSupplier.Tag), cSession.DealerCode)

            txtSupplier.Text = dsSupplier.Tables(0).Rows(0).Item("Name")

            txtOrderStatus.Text = mdsPurchaseOrder.Tables(0).Rows(0).Item("OrderStatus")


            txtReceivedProducts.Text = "<None recieved>"
            txtReceivedValue.Text = "0.00"
            txtReceivedAt.Text = dsSite.Tables("tblSite").Rows(0).Item("Name")
            txtReceivedAt.Tag = dsSite.Tables("tblSite").Rows(0).Item("SiteID")

            txtEmployee.Text = dsEmployee.Tables("tblEmployee").Rows(0).Item("FullName")
            txtEmployee.Tag = dsEmployee.Tables("tblEmployee").Rows(0).Item("EmployeeID")

            Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText("goods receive note", "") & " [" & txtReference.Text & "]"
            IsInternalReceive = False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Public entry point for an outstanding delivery. It builds the blank header, switches to View
    ''' mode, then fills either the purchase order side or the despatch side depending on
    ''' bFromOutstandingExternal, which the outstanding properties set. Save is enabled only when
    ''' that fill succeeds, and Preview stays off because nothing has been saved yet.
    ''' </summary>
    Public Function OpenOutstanding()
        Try
            CreateNewGRN()
            iCurrentMode = Mode.View
            ChangeMode()
            If bFromOutstandingExternal Then
                ChangeMode()
                SetReleventLableNames()
                If Not CreateNewGRNForOutstanding() Then Exit Function

                btnSave.Enabled = True
            Else
                ChangeMode()
                SetReleventLableNames()
                If Not DespatchListForGRN(DespatchID) Then Exit Function

                btnSave.Enabled = True
            End If
            btnPreview.Enabled = False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#Region "Show Data"
    ''' <summary>
    ''' Pending receipts are shown as they stand. Without them the list is fetched fresh from the
    ''' service on each call, totals are computed, and the result becomes dsReceived. In both cases
    ''' PopulateThisGRNReceivedValues fills the this-GRN columns the grid shows.
    ''' </summary>
    Public Function ShowReceivedItems()
        Try
            dgReceivedItems.TableStyles.Clear()

            Dim ts1 As DataGridTableStyle = mCommon.AddGridTableStyle("tblProductList")
            With ts1.GridColumnStyles
                .Add(mCommon.AddGridColumnStyle("Description", "ProductName", 150, HorizontalAlignment.Left, True))
                .Add(mCommon.AddGridColumnStyle("Category", "ProductCategory", 150, HorizontalAlignment.Left, True))
                .Add(mCommon.AddGridColumnStyle("QTY", "QTYFromThisGRN", 60, HorizontalAlignment.Right, True))
                .Add(mCommon.AddGridColumnStyle("Cost", "ReceivedPriceFormThisGRN", 75, HorizontalAlignment.Right, True, , "####0.#0"))
                .Add(mCommon.AddGridColumnStyle("Total", "TotalFromThisGRN", 75, HorizontalAlignment.Right, True, , "####0.#0"))
            End With
            dgReceivedItems.TableStyles.Add(ts1)

            mCommon.GridStyling(dgReceivedItems, "Received items")
            Dim dvBreakDowns As DataView
            If IsInternalReceive Then
                If Not mdsReceivedGoods Is Nothing Then
                    Dim changes As DataSet = mdsReceivedGoods.GetChanges()
                    ' CurrentRows leaves deleted rows out of the view and shows modified rows with
                    ' their current values.
                    dvBreakDowns = New DataView(mdsReceivedGoods.Tables("tblProductList"), "", "", DataViewRowState.CurrentRows)
                    dgReceivedItems.DataSource = dvBreakDowns
                    PopulateThisGRNReceivedValues(mdsReceivedGoods)
                Else
                    dsReceived = New DataSet
                    dsReceived.Merge(Common.oWS.DespatchProductListforGRN(iDespatchID, iGRNID, cSession.DealerCode))

                    dvBreakDowns = New DataView(dsReceived.Tables("tblProductList"), "", "", DataViewRowState.CurrentRows)
                    Dim dr As DataRow
                    For Each dr In dsReceived.Tables("tblProductList").Rows
                        ' The internal total is always quantity received times the list price, so
                        ' 4 units at 2.50 give 10.00.
                        dr.Item("Total") = dr.Item("QTYReceived") * dr.Item("ProductPrice")
                    Next
                    dgReceivedItems.DataSource = dvBreakDowns
                    PopulateThisGRNReceivedValues(dsReceived)
                End If
            Else
                If Not mdsReceivedGoods Is Nothing Then
                    Dim changes As DataSet = mdsReceivedGoods.GetChanges()
                    dvBreakDowns = New DataView(mdsReceivedGoods.Tables("tblProductList"), "", "", DataViewRowState.CurrentRows)
                    dgReceivedItems.DataSource = dvBreakDowns
                    PopulateThisGRNReceivedValues(mdsReceivedGoods)
                Else
                    dsReceived = New DataSet
                    dsReceived.Merge(Common.oWS.GRNReceivableProductList(iGRNID, True, iPurchaseOrderID, CInt(txtSupplier.Tag), cSession.DealerCode))
                    Dim dr As DataRow
                    For Each dr In dsReceived.Tables("tblProductList").Rows
                        ' The received price wins over the list price when present: QTYReceived 4
                        ' with PriceReceived 2.50 gives 10.00, while PriceReceived null with
                        ' ProductPrice 3.00 gives 12.00.
                        If dr.Item("PriceReceived") Is DBNull.Value Then
                            dr.Item("Total") = dr.Item("QTYReceived") * dr.Item("ProductPrice")
                        Else
                            dr.Item("Total") = dr.Item("QTYReceived") * dr.Item("PriceReceived")
                        End If
                    Next
                    dvBreakDowns = New DataView(dsReceived.Tables("tblProductList"), "", "", DataViewRowState.CurrentRows)
                    dgReceivedItems.DataSource = dvBreakDowns
                    PopulateThisGRNReceivedValues(dsReceived)
                End If
            End If
            ' Applies to whichever view was bound above, so the received items grid is always
            ' read-only.
            With dvBreakDowns
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Loads the audit events for this GRN into a fresh set on each call; failures are shown here
    ''' rather than thrown.
    ''' </summary>
    Private Function ShowHistory()
        Try
            mdsHistory = New DataSet
            mdsHistory.Merge(Common.oWS.HistoryList(8, iGRNID, cSession.DealerCode))
            dgHistorySetStyle()
            Dim dvHistory As DataView = mdsHistory.Tables("tblEventAudit").DefaultView
            'change from GRN TO GRNID 2008-01-10
            dvHistory.AllowNew = False : dvHistory.AllowEdit = False : dvHistory.AllowDelete = False
            dgHistory.DataSource = dvHistory
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shows either the purchase order panel or the despatch panel, brings it to the front, and
    ''' sets the order label text to match.
    ''' </summary>
    Private Function SetReleventLableNames()
        Try
            If bIsInternalReceive = False Then
                lblOrder.Text = Calritro.View.Common.mCommon.TranslateText("Purchase Order :", "")
                pnlPO.Visible = True
                pnlDespatch.Visible = False
                pnlPO.BringToFront()
            ElseIf bIsInternalReceive = True Then
                lblOrder.Text = Calritro.View.Common.mCommon.TranslateText("Stock Transfer :", "")
                pnlDespatch.Visible = True
                pnlPO.Visible = False
                pnlDespatch.BringToFront()
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Private Sub dgHistorySetStyle()
        Try
            '-----------------------------------------------------------------------
            ' Purpose: to style history grid
            '-----------------------------------------------------------------------
            Dim tsTempTableStyle As DataGridTableStyle = mCommon.AddGridTableStyle("tblEventAudit")
            With tsTempTableStyle.GridColumnStyles
                .Add(mCommon.AddGridColumnStyle("Event Date & Time", "EventDateTime", 150, HorizontalAlignment.Left, True))
                .Add(mCommon.AddGridColumnStyle("Achieved Status", "OrderStatusType", 150, HorizontalAlignment.Left, True))
                .Add(mCommon.AddGridColumnStyle("Previous Status", "PreviousOrderStatusType", 150, HorizontalAlignment.Left, True))
                .Add(mCommon.AddGridColumnStyle("Employee", "EmployeeFullName", 150, HorizontalAlignment.Left, True))
            End With
            dgHistory.TableStyles.Clear()
            dgHistory.TableStyles.Add(tsTempTableStyle)
            mCommon.GridStyling(dgHistory)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' External receives only. Adds an Int16 OrderedQTY column to tblGRNDetail if it is missing,
    ''' then copies OrderQuantity from the first product list row with the same ProductID. Rows
    ''' without a ProductID or without a match keep DBNull. Any error, including a missing table or
    ''' a quantity outside the Int16 range, ends the loop with no message.
    ''' </summary>
    Private Function SetOrderQTY()
        Try
            If Not bIsInternalReceive Then
                Dim dr As DataRow
                If (mdsReceivedGoods.Tables("tblGRNDetail").Columns("OrderedQTY") Is Nothing) Then

                    Dim dcGrnDetail As New DataColumn("OrderedQTY", System.Type.GetType("System.Int16"))
                    mdsReceivedGoods.Tables("tblGRNDetail").Columns.Add(dcGrnDetail)

                End If
                For Each dr In mdsReceivedGoods.Tables("tblGRNDetail").Rows
                    If Not dr.Item("ProductID") Is System.DBNull.Value Then
                        Dim iProductPOID As Integer
                        Dim daForOrderQty() As DataRow
                        iProductPOID = CInt(dr.Item("ProductID"))
                        daForOrderQty = mdsReceivedGoods.Tables("tblProductList").Select("ProductID = " & iProductPOID)
                        If Not daForOrderQty.Length = 0 Then
                            dr.Item("OrderedQTY") = daForOrderQty(0).Item("OrderQuantity")
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Filters Table1 by the first column of the current items row: 57 gives "PODetailID = 57" for
    ''' external and "DespatchDetailID = 57" for internal. Every column is added with width 0 and
    ''' format "#0", and ShowRelevantFields then decides which columns appear, so it must run after
    ''' the style is added.
    ''' </summary>
    Private Function BindReceivedTrackableItemDetail(ByVal dsReceivableProduct As DataSet) As Object
        Try

            Dim bmDespacthItems As CurrencyManager = CType(Me.BindingContext(dgReceivedItems.DataSource), CurrencyManager)
            Dim drvDespacthItem As DataRowView = CType(bmDespacthItems.Current, DataRowView)
            Dim dvDespacthItemDetail As DataView
            Dim strDetailID As String
            If bIsInternalReceive Then
                strDetailID = "DespatchDetailID = " & drvDespacthItem.Item(0)
            Else
                strDetailID = "PODetailID = " & drvDespacthItem.Item(0)
            End If


            dvDespacthItemDetail = New DataView(dsReceivableProduct.Tables("Table1"), _
            strDetailID, "", DataViewRowState.CurrentRows)

            With dvDespacthItemDetail
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With

            With dgReceivedTrackableDetail
                .DataSource = dvDespacthItemDetail
                .TableStyles.Clear()

            End With

            Dim ts As DataGridTableStyle = mCommon.AddGridTableStyle("Table1")
            With ts
                Dim i As Integer
                For i = 0 To dsReceivableProduct.Tables("Table1").Columns.Count - 1

                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle(dsReceivableProduct.Tables("Table1").Columns(i).Caption, _
                    dsReceivableProduct.Tables("Table1").Columns(i).ColumnName, 0, HorizontalAlignment.Right, True, , "#0"))

                Next
            End With

            dgReceivedTrackableDetail.TableStyles.Add(ts)

            mCommon.GridStyling(dgReceivedTrackableDetail, "Received trackable item details")


            ShowRelevantFields(drvDespacthItem.Item("ProductClassID"))

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Reads TableStyles(0), so it needs the style added by BindReceivedTrackableItemDetail, and it
    ''' does nothing when the tracking lookup is not loaded. It first hides every column, then shows
    ''' ItemStatusName as Status plus each column whose name equals a TrackableFormatID configured
    ''' for the product class. Example: class rows with format IDs 2 and 7 make columns "2" and "7"
    ''' editable at width 125, with headers from tblTrackableFormat. Option Compare Text makes these
    ''' comparisons case-insensitive.
    ''' </summary>
    Private Function ShowRelevantFields(ByVal iProductClassID As Integer) As Object
        Try

            If mdsProductClassTracking Is Nothing Then
                Exit Function
            End If
            Dim dr() As DataRow

            dr = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)
            'Find data rows in the productclasstracking table

            For Each dg As DataGridColumnStyle In dgReceivedTrackableDetail.TableStyles(0).GridColumnStyles
                dg.ReadOnly = True
                dg.Width = 0
                dg.HeaderText = ""
            Next

            Dim obj As Object
            Dim str As String
            For Each dg As DataGridColumnStyle In dgReceivedTrackableDetail.TableStyles(0).GridColumnStyles

                str = dg.MappingName

                If dg.MappingName = "TempID" Then
                    dg.Width = 0
                    dg.ReadOnly = True
                ElseIf dg.MappingName = "TrackableItemID" Then
                    dg.Width = 0
                    dg.ReadOnly = True
                End If
                If dg.MappingName = "ItemStatusName" Then
                    dg.Width = 75
                    dg.ReadOnly = True
                    dg.HeaderText = "Status"
                    dg.Alignment = HorizontalAlignment.Left
                End If
                Dim i As Integer

                For i = 0 To dr.Length - 1
                    If CStr(dr(i).Item("TrackableFormatID")) = str Then
                        dg.ReadOnly = False
                        dg.Width = 125
                        ' Rows.Find needs a primary key on tblTrackableFormat; a format ID missing
                        ' from that table returns Nothing, and the header lookup on the next line
                        ' then throws.
                        obj = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(dr(i).Item("TrackableFormatID"))
                        dg.HeaderText = obj("Name")
                    End If
                Next

            Next


            If Not mdsProductClassTracking Is Nothing Then
                dgReceivedTrackableDetail.Refresh()
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Function

#Region "Load product class tracking and trackable format"

    ''' <summary>
    ''' Both lookups are loaded once on Load and kept for the lifetime of the form.
    ''' </summary>
    Private Function LoadProductClassTracking() As Object
        Try
            mdsProductClassTracking = Common.oWS.ProductClassTrackingList(cSession.DealerCode)
            mdsTrackableFormat = Common.oWS.TrackableFormatList(0, cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
    ''' <summary>
    ''' For each product, takes the first tblGRNDetail row with the same ProductID and, only when
    ''' both its quantity and its price are present, writes the quantity, the price and their
    ''' product into the this-GRN columns, so 3 at 12.50 gives 37.50. Products without such a row
    ''' keep whatever values they already had.
    ''' </summary>
    Private Function PopulateThisGRNReceivedValues(ByVal dsReceivedProducts As DataSet) As Object
        Try
            Dim dr As DataRow
            For Each dr In dsReceivedProducts.Tables("tblProductList").Rows

                Dim drTemp() As DataRow
                Dim dPricePerUnit As Decimal
                Dim iQTYRecieved As Int32
                Dim dTotal As Decimal

                drTemp = dsReceivedProducts.Tables("tblGRNDetail").Select("ProductID = " & dr.Item("ProductID"))
                If Not drTemp.Length = 0 Then
                    If Not drTemp(0).Item("QTYReceived") Is DBNull.Value Then
                        If Not drTemp(0).Item("ProductPrice") Is DBNull.Value Then
                            iQTYRecieved = drTemp(0).Item("QTYReceived")
                            dPricePerUnit = drTemp(0).Item("ProductPrice")
                            dTotal = iQTYRecieved * dPricePerUnit
                            dr.Item("TotalFromThisGRN") = dTotal
                            dr.Item("QTYFromThisGRN") = iQTYRecieved
                            dr.Item("ReceivedPriceFormThisGRN") = dPricePerUnit
                        End If
                    End If
                End If


            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Validation"
    ''' <summary>
    ''' Returns False (the default left by Exit Function) when no order or despatch is selected, or
    ''' when the logged-in site differs from ReceivingSite; only when both checks pass does it reach
    ''' Return True.
    ''' </summary>
    Private Function IsValidate() As Boolean
        Try
            If txtPO.Tag Is Nothing Then
                MessageBox.Show("Please select a valid Purchase Order or a Despatch Note.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            ElseIf mCommon.LogedInSiteID <> ReceivingSite Then
                MessageBox.Show("Cannot receive at this site.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Start matches the literal 1 set in the constructor, and NewGRN is the only mode whose
    ''' ChangeMode case clears the screen.
    ''' </summary>
    Private Enum Mode
        Start = 1
        Edit = 2
        NewGRN = 3
        View = 4
    End Enum
End Class
