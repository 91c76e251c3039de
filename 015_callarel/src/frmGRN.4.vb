' Drives the goods-receive form's entry flow. The New split button and its two menu items start a
' receipt in one of two ways: picking an outstanding purchase order in a dialog, or quick-adding a
' purchase order and then searching for products. After either, the label, no-VAT and receive-all
' controls are reset from user rights and system settings. Load reads session settings and rights
' into form fields, such as the virtual-warehouse, VAT and delivery-VAT values, which the other
' handlers then consult. Next and Previous cycle four panels by reading the target stored in their
' own Tag, and closing prompts to save unsaved work.
Option Compare Text

Imports Salestar.PDFGenarator

Partial Public Class frmGRN
    Inherits frmBase

#Region " Private Methods"
    ''' <summary>
    ''' Handles the split button and both of its menu items. The sender's Name picks the branch, and
    ''' Option Compare Text makes that Select Case ignore letter case. A sender whose name matches
    ''' no case skips both branches, but the label and receive-all refresh after End Select still
    ''' runs.
    ''' </summary>
    Private Sub tssbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbNew.ButtonClick, tsmiWithPO.Click, tsmiWithoutPO.Click

        Try
            ' Stays empty when the sender is none of the three checked control types, so no Select
            ' Case branch matches.
            Dim btnName As String = ""
            If TypeOf sender Is ToolStripMenuItem Then btnName = CType(sender, ToolStripMenuItem).Name
            If TypeOf sender Is ToolStripSplitButton Then btnName = CType(sender, ToolStripSplitButton).Name
            If TypeOf sender Is Button Then btnName = CType(sender, Button).Name

            Select Case btnName
                ' Clicking the split button itself behaves the same as choosing the with-PO item.
                ' The form is reset to GRN ID -1 and purchase order ID 0 before the outstanding
                ' deliveries dialog opens. That dialog receives this form as its owner and has
                ' FromGRN set, and this branch reads nothing back from it after it closes.
                Case "tssbNew", "tsmiWithPO"

                    Me.iGRNID = -1
                    Me.iPurchaseOrderID = 0
                    bHasRights = False
                    Dim POSelection As New frmOutstandingDeliveries
                    POSelection.FromGRN = True
                    POSelection.SalestarOwner = Me
                    POSelection.StartPosition = FormStartPosition.CenterScreen
                    POSelection.ShowDialog()
                    POSelection.Dispose()
                    ' The no-VAT box is locked after this path, whereas the without-PO path sets
                    ' it from the user's right through NoVATVisibilityWithUserRight.
                    chkNoVAT.Enabled = False

                Case "tsmiWithoutPO"
                    ' VerifyUserRight's result is negated, so HasRight is True when the check for
                    ' right 1034 fails. In that case the user is warned and the handler exits
                    ' before any form state is reset.
                    Dim HasRight As Boolean = Not frmUserRightsValidate.VerifyUserRight(1034, PermissionTypes.ReadWriteExecute, Calritro.View.Common.cSession.LogedInEmployeeID, False)
                    If HasRight Then
                        MessageBox.Show("User doesn’t have rights to receive goods without a purchase order.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    ' Purchase order ID -1 is the value PurchaseOrderSelect is called with just
                    ' below, and the dataset it returns is handed to frmPOQuickAdd.
                    Me.iPurchaseOrderID = -1
                    Me.iGRNID = -1
                    bHasRights = False
                    mdsPurchaseOrder = Calritro.View.Common.Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, Calritro.View.Common.cSession.DealerCode)
                    Dim ofrmPOQuickAdd As New frmPOQuickAdd(mdsPurchaseOrder)
                    ofrmPOQuickAdd.SalestarOwner = Me
                    ofrmPOQuickAdd.StartPosition = FormStartPosition.CenterScreen
                    ofrmPOQuickAdd.ShowDialog()

                    ofrmPOQuickAdd.Dispose()
                    'this check used to identify that the data is saved or not
                    If mdsPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0 Then
                        ' Mode 3 is applied through ChangeMode, then CreateNewGRN and
                        ' CreateNewGRNForOutstanding build the new GRN. If
                        ' CreateNewGRNForOutstanding returns False, the handler returns at once
                        ' and skips the product search, the no-VAT update, and the label and
                        ' receive-all refresh at the end.
                        iCurrentMode = 3
                        ChangeMode()
                        CreateNewGRN()
                        If CreateNewGRNForOutstanding() = False Then

                            Return
                        End If
                        SetReleventLableNames()
                        ' Print stays disabled and bIsSaved stays False, so closing the form at
                        ' this point raises the save prompt in frmGRN_FormClosing.
                        btnPrint.Enabled = False
                        bIsSaved = False
                        ' Writing the text False into the first order row means the receive-all
                        ' check at the end of this handler hides btnReceiveAll whenever setting
                        ' 1046 is on.
                        mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("bImportedfromASN") = "False"
                    End If

                    'this check used to identify that final sucessfull message is displayed or not
                    If bPOQuickAddOkPress = True Then

                        bHasRights = False
                        ' The product search receives the receivable-product dataset, the new PO
                        ' and GRN IDs, and the supplier ID and name held in lblSupplier's Tag and
                        ' Text. Afterwards the grid is rebound, recoloured and the
                        ' receive-from-file button re-evaluated, so the form reflects whatever the
                        ' dialog changed.
                        Dim ofrmProductSearchForGRN As New frmProductSearchForGRN(mdsReceivableProduct, iPurchaseOrderID, iGRNID, lblSupplier.Tag, lblSupplier.Text)
                        ofrmProductSearchForGRN.SalestarOwner = Me
                        ofrmProductSearchForGRN.StartPosition = FormStartPosition.CenterScreen
                        ofrmProductSearchForGRN.ShowDialog()
                        ofrmProductSearchForGRN.Dispose()
                        BindProductGrid(True)
                        ColourGridRows()
                        EnableReceiveFromFile()

                    End If
                    ' Runs whether or not the quick add was completed, so the no-VAT box follows
                    ' the bPOwithoutVATAllowed value set in frmGRN_Load.
                    NoVATVisibilityWithUserRight()
            End Select

            ' The steps from here run after either branch, and also when no branch matched.
            Dim bHasRigth As Boolean = False

            ' Labels are enabled only when the user holds the right and a receivable-product
            ' dataset exists. If the user has the right but there is no dataset, the button keeps
            ' its previous state.
            If mCommon.CheckUserRight(UserRights.GenerateLabelsAfterReceive, bHasRigth, False) Then
                If Not mdsReceivableProduct Is Nothing Then
                    btnLabels.Enabled = True
                End If
            Else
                btnLabels.Enabled = False
            End If
            Dim bOutstandingPOImportedOrNot As Boolean
            ' Setting 1046 is read with Select(...)(0), so a missing row throws and the Catch
            ' below shows the message. When the setting is False, btnReceiveAll keeps whatever
            ' visibility it already had.
            Dim sOutstandingPOImportedOrNot As Boolean = Convert.ToBoolean((Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046"))(0).Item("Value"))
            ' The Boolean is turned into the text True or False and converted back for the If, so
            ' the test follows the setting value.
            If (sOutstandingPOImportedOrNot.ToString) Then
                If (mdsPurchaseOrder IsNot Nothing AndAlso mdsPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0) Then
                    ' A DBNull flag counts as False. Otherwise the stored value's text is parsed,
                    ' so it must read True or False in any case, or Convert.ToBoolean throws into
                    ' the Catch.
                    bOutstandingPOImportedOrNot = Convert.ToBoolean(IIf(IsDBNull(mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("bImportedfromASN")), False, mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("bImportedfromASN").ToString))
                    If bOutstandingPOImportedOrNot Then
                        btnReceiveAll.Visible = True
                    Else
                        btnReceiveAll.Visible = False
                    End If
                Else
                    btnReceiveAll.Visible = False
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enables the no-VAT box exactly when bPOwithoutVATAllowed is True, a flag set once in
    ''' frmGRN_Load from the user's POwithoutVAT right.
    ''' </summary>
    Sub NoVATVisibilityWithUserRight()
        If Not bPOwithoutVATAllowed Then
            chkNoVAT.Enabled = False
        Else
            chkNoVAT.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only an unsaved form prompts. Yes tries to save and cancels the close if validation or
    ''' saving fails, No closes without saving, and Cancel keeps the form open.
    ''' </summary>
    Private Sub frmGRN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Me.bIsSaved = False Then
                Select Case MessageBox.Show("Do you want to save changes?", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        ' On a virtual-warehouse site, saving on close also requires right 1065.
                        ' Here VerifyUserRight is called with True as its last argument, while the
                        ' other calls in this file pass False.
                        If bVirtual Then
                            If Not frmUserRightsValidate.VerifyUserRight(1065, PermissionTypes.ReadWriteExecute, Calritro.View.Common.cSession.LogedInEmployeeID, True) Then
                                e.Cancel = True
                                Exit Sub
                            End If

                        End If
                        ' In invoice mode, the changed rows of mdsGRN go to
                        ' SaveGRNInvoicePaymentUpdate, and the dataset it returns replaces mdsGRN.
                        ' GetChanges yields Nothing when no row has changed, and that is then what
                        ' is sent. ShowData runs before iGRNID is read from the first tblGRN row
                        ' of the returned dataset.
                        If mbIsInvoice Then
                            If ValidateInvoiceData() Then
                                SetValues()
                                mdsGRN = Calritro.View.Common.Common.oWS.SaveGRNInvoicePaymentUpdate(mdsGRN.GetChanges, Calritro.View.Common.cSession.DealerCode)
                                MessageBox.Show("Invoice payment successfully updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                iCurrentMode = 2
                                ChangeMode()

                                ShowData()
                                iGRNID = mdsGRN.Tables("tblGRN").Rows(0).Item("GRNID")
                            Else
                                e.Cancel = True
                            End If
                        Else
                            ' Other modes delegate to SaveChanges. On success the print and
                            ' finalise buttons are enabled and mdsReceivedGoods is cleared before
                            ' the close goes ahead.
                            If SaveChanges() Then
                                MessageBox.Show("GRN successfully updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                btnPrint.Enabled = True
                                btnStatusFinalise.Enabled = True
                                NoVATVisibilityWithUserRight()
                                mdsReceivedGoods = Nothing
                            Else
                                e.Cancel = True
                            End If
                        End If
                    ' No leaves e.Cancel False, so the form closes without saving.
                    Case Windows.Forms.DialogResult.No

                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True

                End Select

            Else
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' An exception during the save also cancels the close, so the form and its unsaved
            ' data stay on screen after the message.
            e.Cancel = True
        End Try
    End Sub
#End Region
#Region "Form Event Handlers"
    ''' <summary>
    ''' Reads the location list, site, system settings and user rights once, and stores them in form
    ''' fields that the New, closing and VAT handlers use later. Nothing in this file sets those
    ''' fields again.
    ''' </summary>
    Private Sub frmGRN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Only the height is forced to 682; the width keeps its current value.
            Me.Size = New Size(Size.Width, 682)
            ' Both total labels join the translated word Total with the session's VAT wording. For
            ' example, they read Total VAT: when sVATText is VAT.
            Me.Label34.Text = Calritro.View.Common.mCommon.TranslateText("Total", "") & " " & mCommon.sVATText & ":"
            Me.Label18.Text = Calritro.View.Common.mCommon.TranslateText("Total", "") & " " & mCommon.sVATText & ":" 'KT-533 Retail V4-add total tax field to the form
            Me.Text = Calritro.View.Common.mCommon.TranslateText("goods receive note", "")
            mdsLocation = New DataSet
            ' Merge fills a fresh DataSet with the location list for the logged-in site.
            mdsLocation.Merge(Calritro.View.Common.Common.oWS.SiteLocationList(mCommon.LogedInSiteID, True, False, False, False, Calritro.View.Common.cSession.DealerCode))
            ' Invoice mode only sets up the navigation buttons, while every other mode starts in
            ' Add mode through ChangeMode.
            If mbIsInvoice Then
                SetNavigationbuttons()

            Else
                iCurrentMode = ModeType.Add
                ChangeMode()
            End If
            BindProductGrid(True)
            Dim sds As DataSet
            sds = Calritro.View.Common.Common.oWS.SiteList(Calritro.View.Common.cSession.LogedInSiteID, Calritro.View.Common.cSession.DealerCode)
            ' The first row of the site list decides the virtual-warehouse flag, with DBNull
            ' counting as False. A virtual site cannot start a GRN from either New control, and it
            ' meets the extra right check when saving on close.
            If CType(IIf(IsDBNull(sds.Tables(0).Rows(0).Item("bVirtualWareHouse")), False, sds.Tables(0).Rows(0).Item("bVirtualWareHouse")), Boolean) Then
                bVirtual = True
                btnNew.Enabled = False
                tssbNew.Enabled = False
            Else

                bVirtual = False

            End If
            ' Settings 44 and 84 are read the same way. The row must exist and DBNull counts as
            ' False, so a missing table or row leaves the flag False instead of throwing.
            If Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                mbExpandBinBulk = CType(IIf(IsDBNull(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), Boolean)
            Else
                mbExpandBinBulk = False
            End If
            If Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84").Length > 0 Then
                mbVATRule = CType(IIf(IsDBNull(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0).Item("Value")), False, Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0).Item("Value")), Boolean)
            Else
                mbVATRule = False
            End If
            ' OpenOutstanding runs only when the owner is a frmManager. It runs before the no-VAT,
            ' VAT-edit and delivery-VAT values below are read, so anything it triggers sees their
            ' earlier values.
            If TypeOf SalestarOwner Is frmManager Then
                OpenOutstanding()
            End If

            If mbIsInvoice Then
                SetColumnsEditable(False)
            End If

            ' The price and total columns show only when cost display is allowed; otherwise
            ' pnlShowCost is shown in their place.
            Dim isCostShown As Boolean = mCommon.IsCostShow()

            ProductPrice.Visible = isCostShown
            Total.Visible = isCostShown

            pnlShowCost.Visible = Not isCostShown

            ' If setting 1042 is absent, SysSettingPOCreationgWithoutVAT keeps whatever value it
            ' already had.
            If Not (Calritro.View.Common.cSession.SystemSettings Is Nothing) AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042").Length > 0 Then
                SysSettingPOCreationgWithoutVAT = CType(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042")(0).Item("Value"), Boolean)
            End If

            ' When the setting is False the box is both unticked and hidden. When it is True the
            ' box is shown, and whether it is enabled is left to NoVATVisibilityWithUserRight.
            If SysSettingPOCreationgWithoutVAT = False Then
                chkNoVAT.Checked = False
                chkNoVAT.Visible = False
            Else
                chkNoVAT.Visible = True
            End If
            Dim bHasRight As Boolean = False

            ' Only CheckUserRight's return value is stored; bHasRight is not read after the call.
            bPOwithoutVATAllowed = mCommon.CheckUserRight(UserRights.POwithoutVAT, bHasRight, False)
            mdsLookups = Calritro.View.Common.Common.oWS.SupplierList(-1, Calritro.View.Common.cSession.DealerCode)
            ' Hidden on load; the New handler can later show it for an order whose
            ' bImportedfromASN flag is True.
            btnReceiveAll.Visible = False
            ' Right 10029 decides whether VAT can be edited. With it, the editable TxtTotalTax is
            ' shown and brought to front, and delivery VAT can be typed. Without it, lblTotalTax
            ' shows the total and delivery VAT is locked.
            If frmUserRightsValidate.VerifyUserRight(10029, PermissionTypes.ReadWriteExecute, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                bAlloowUsersToEditVat = True
            Else : bAlloowUsersToEditVat = False
            End If
            If bAlloowUsersToEditVat Then 'there is rights to edit the vat amount
                TxtTotalTax.Visible = True
                lblTotalTax.Visible = False
                TxtDeliveryVat.Enabled = True
                TxtTotalTax.BringToFront()
            Else
                TxtTotalTax.Visible = False
                lblTotalTax.Visible = True
                TxtDeliveryVat.Enabled = False
            End If

            ' The default delivery VAT rate is cast to Decimal from setting 1064; if that row is
            ' missing, dDefaultDeliveryVatRate keeps its earlier value.
            If Not Calritro.View.Common.cSession.SystemSettings Is Nothing AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1064").Length > 0 Then
                dDefaultDeliveryVatRate = CType(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1064")(0).Item("Value"), Decimal)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The Next button's Tag names the panel it leads to, and InStr finds the keyword in it,
    ''' checking Advanced, Notes, Main and Invoice in that order. Each branch shows one panel, hides
    ''' the other three, and rewrites both buttons' Text and Tag so the next click continues the
    ''' cycle. In invoice mode the cycle is Main, Advanced, Notes, Invoice, Main; otherwise it is
    ''' Main, Advanced, Notes, Main.
    ''' </summary>
    Private Sub btnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        Try


            If InStr(btnNavNext.Tag, "Advanced", CompareMethod.Text) > 0 Then
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Notes >>", "")
                btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Main", "")
                btnNavNext.Tag = "Notes >>"
                btnNavPrevious.Tag = "<< Main"
                pnlAdvance.Visible = True
                pnlPONotes.Visible = False
                pnlMain.Visible = False
                pnlInvoice.Visible = False
                ' Item columns are made editable on every panel except Invoice, where
                ' SetColumnsEditable(False) is called instead.
                SetColumnsEditable(True)
            ElseIf InStr(btnNavNext.Tag, "Notes", CompareMethod.Text) > 0 Then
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
                SetColumnsEditable(True)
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
                SetColumnsEditable(True)
            ElseIf InStr(btnNavNext.Tag, "Invoice", CompareMethod.Text) > 0 Then
                If mbIsInvoice Then
                    ' The leading space in this tag has no effect on matching, since only the
                    ' keyword Main is searched for.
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
                SetColumnsEditable(False)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnNavNext_Click but reads btnNavPrevious.Tag, so each keyword leads to the same
    ''' panel and the same Text and Tag pair on both buttons. For example, on Notes in invoice mode
    ''' the Previous tag reads &lt;&lt; Advanced, and clicking it shows the Advanced panel.
    ''' </summary>
    Private Sub btnNavPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click

        Try


            If InStr(btnNavPrevious.Tag, "Advanced", CompareMethod.Text) > 0 Then
                btnNavNext.Text = Calritro.View.Common.mCommon.TranslateText("Notes >>", "")
                btnNavPrevious.Text = Calritro.View.Common.mCommon.TranslateText("<< Main", "")
                btnNavNext.Tag = "Notes >>"
                btnNavPrevious.Tag = "<< Main"
                pnlAdvance.Visible = True
                pnlPONotes.Visible = False
                pnlMain.Visible = False
                pnlInvoice.Visible = False
                SetColumnsEditable(True)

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
                SetColumnsEditable(True)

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
                SetColumnsEditable(True)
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
                ' As with Next, only the Invoice panel leaves item columns read-only.
                SetColumnsEditable(False)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the product under the grid cursor and opens frmReceiveAdvance with the
    ''' receivable-product dataset and the current GRN, PO and supplier. Afterwards, order
    ''' quantities, totals, row colours and the receive-from-file button are refreshed, so the grid
    ''' shows what the dialog changed.
    ''' </summary>
    Private Sub btnAdvancedOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvancedOptions.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim iProductID As Int32
            ' The product ID is -1 when there is no product table, the table has no rows, or the
            ' grid has no current row.
            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) OrElse
            mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 OrElse dgvDetails.CurrentRow Is Nothing Then
                iProductID = -1
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                iProductID = -1
            Else
                ' The ID comes from the current DataRowView of the binding for the grid's data
                ' source, not from the grid cells.
                Dim oCurMgr As CurrencyManager = DirectCast(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim oDRView As DataRowView = CType(oCurMgr.Current, DataRowView)
                iProductID = oDRView.Item("ProductID")
            End If
            Dim ofrmReceiveAdvance As New frmReceiveAdvance(iProductID, mdsReceivableProduct)
            ofrmReceiveAdvance.SalestarOwner = Me
            ofrmReceiveAdvance.iCurrentGRNID = iGRNID
            ofrmReceiveAdvance.iCurrentPOID = iPurchaseOrderID
            ofrmReceiveAdvance.iCurrentSupplierID = lblSupplier.Tag
            ofrmReceiveAdvance.iCurrentSupplier = lblSupplier.Text
            ofrmReceiveAdvance.StartPosition = FormStartPosition.CenterScreen
            ' The purchase order dataset is fetched for iPurchaseOrderID only when the form has
            ' none yet; an existing one is passed on as it is.
            If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
                mdsPurchaseOrder = Calritro.View.Common.Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, Calritro.View.Common.cSession.DealerCode)
            End If
            ofrmReceiveAdvance.DSPurchaseOrder = mdsPurchaseOrder
            ofrmReceiveAdvance.ShowDialog()
            ofrmReceiveAdvance.Dispose()
            SetOrderQTY()
            CalculateTotal()
            ColourGridRows()
            EnableReceiveFromFile()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cursor is restored here even when the dialog or a refresh throws.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
