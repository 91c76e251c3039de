' Sets up the despatch form when it loads and handles the buttons that open the product despatch
' dialogs. Loading reads system, site, channel and company settings into form fields. It then
' loads the despatch and sale, merges items according to meInitiationType and sets eMode. The
' advanced and simple dialogs work on this form's datasets, and after either one closes the grid
' is rebuilt and the same detail row is selected again. Settings are read first, lookups are
' filled before LoadDespatchAndSale, and the merges run only after that load.
Option Compare Text
Imports Calritro.View
Imports Calritro.View.Common
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports salestar.PDFGenarator
Partial Public Class frmDespatchN
    Inherits frmBase

#Region "Vars"

#Region "System settings"
#End Region

#End Region

#Region "Inirialise Form"


    Private Sub frmDespatch_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Try


            ' Settings 49, 6, 7, 50, 51 and 9 are indexed without a length check, so each row must
            ' exist; if one is missing the Catch shows the error and the rest of the load is
            ' skipped. A stored 0 becomes 1, so each count is at least 1 (0 gives 1, 3 stays 3).
            ' IIf evaluates both branches, so each row is looked up twice.
            iNoOfDespatchNotes = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=49")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=49")(0)("Value"))
            iNoOfInvoices = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
            iNoOfCashBackVouchers = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value"))
            iNoOfTermsAndCons = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=50")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=50")(0)("Value"))
            iNoOfConnectionlist = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=51")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=51")(0)("Value"))
            iNoOfConnections = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9")(0)("Value"))

            ' Setting 64 is optional here: without the row, bEditDespatchDate keeps whatever value
            ' it already had.
            If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64").Length > 0) Then
                bEditDespatchDate = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64")(0)("Value")
            End If
            'get pending document printing setting

            If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=100").Length > 0) Then
                mbPendingDocumentPrintingSystemSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=100")(0)("Value")
            End If
            ' chkDocument follows setting 100, or the earlier value of
            ' mbPendingDocumentPrintingSystemSetting when that row is absent.
            If (mbPendingDocumentPrintingSystemSetting = True) Then
                chkDocument.Visible = True
            Else
                chkDocument.Visible = False
            End If
            'Resize screen
            Me.Size = New Size(900, 682)

            Me.Text = Calritro.View.Common.mCommon.TranslateText("despatch", "")

            ' Clears the merge flags and uses -1 as the "no temporary detail" marker before any of
            ' the Merge calls below run.
            bMergeQuestioned = False
            bMerge = False
            miTempDespatchDetailID = -1

            NavTitleChange()
            mCommon.GridStyling(dgvDetails)

            ' The first lookup pass is skipped while cancelling; the False pass runs after the
            ' despatch data is loaded.
            If Not bCancelling Then
                PopulateLookups(True)
            End If

            Select Case meInitiationType
                Case enumInitiationType.Normal
                    ' A False result from the load closes the form.
                    If Not LoadDespatchAndSale() Then Close()
                    PopulateLookups(False)
                    MergeNewlyPicked()
                    MergeIntangibleNotConnected()
                    ' The Normal path passes False here and also merges connectable handsets,
                    ' which the Aborted path does not.
                    MergeIntangibleConnected_Standalone(False)
                    MergeConnectableNotPartofStockHandsets()
                    eMode = enumMode.Add
                Case enumInitiationType.Aborted

                    If Not LoadDespatchAndSale() Then Close()
                    PopulateLookups(False)

                    ' The status of the first tblDespatch row is matched against
                    ' lstDespatchStatusType entries looked up by name.
                    Dim iDespatchStatusID As Integer = CInt(dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID"))

                    If (iDespatchStatusID = lstDespatchStatusType.Item("Error") OrElse _
                            iDespatchStatusID = lstDespatchStatusType.Item("Cancelled") OrElse _
                            iDespatchStatusID = lstDespatchStatusType.Item("Delivered")) Then

                        ' Error, Cancelled or Delivered despatches are opened read-only, with no
                        ' merging.
                        eMode = enumMode.nView
                    Else
                        MergeNewlyPicked()
                        MergeIntangibleNotConnected()
                        Dim iSaleID As Integer = CInt(dsDespatch.Tables("tblDespatch").Rows(0)("DespatchID"))
                        MergeIntangibleConnected_Standalone(True)
                        eMode = enumMode.Edit
                    End If
                Case Else
                    ' Any other initiation type loads nothing and leaves the form in Start mode.
                    eMode = enumMode.Start
            End Select

            If txtScan.Enabled AndAlso Not txtScan.Focused Then

                txtScan.Focus()
            End If
            ' If Focus did not take, for example because the form is not yet shown, setting
            ' ActiveControl makes txtScan receive focus once the form is displayed.
            If txtScan.Enabled AndAlso Not txtScan.Focused Then

                Me.ActiveControl = txtScan
            End If
            Dim dsSiteData As New DataSet()
            ' The site row comes from the cached session list when present; otherwise it is
            ' fetched from the web service. A DBNull bVirtualWareHouse counts as not virtual.
            If cSession.SiteList.Tables(0).Select("SiteID = " & LogedInSiteID).Length > 0 Then
                dsSiteData.Merge(cSession.SiteList.Tables(0).Select("SiteID = " & LogedInSiteID))
            Else
                dsSiteData = Calritro.View.Common.Common.oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
            End If
            If CBool(IIf(IsDBNull(dsSiteData.Tables(0).Rows(0)("bVirtualWareHouse")), False, dsSiteData.Tables(0).Rows(0)("bVirtualWareHouse"))) Then
                bVirtual = True
                ' Virtual warehouse sites cannot start a new despatch.
                btnNew.Enabled = False
            Else
                bVirtual = False
            End If

            ' Sale order type 3 hides both connect buttons.
            If iSaleOrderTypeID = 3 Then
                btnUndoConnect.Visible = False
                btnConnect.Visible = False
            End If
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                mbExpandBinBulk = CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")))
                ' Copied onto frmDespatchNSimple so the simple dialog uses the same bin bulk
                ' expansion setting.
                frmDespatchNSimple.mbExpandBinBulk = mbExpandBinBulk

            Else
                mbExpandBinBulk = False

            End If
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84").Length > 0 Then
                mbVATRule = CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0)("Value")))
            Else
                mbVATRule = False
            End If
            ' This only ever clears bConnectAfterDispatch. A channel row with
            ' bConnectAfterDispatching=0 sets it False; otherwise it keeps its prior value.
            If iSaleChannelID > 0 Then
                If Not (dsData.Tables("tblChannel") Is Nothing) Then
                    If dsData.Tables("tblChannel").Select("bConnectAfterDispatching=0 and ChannelID=" & iSaleChannelID).Length > 0 Then
                        bConnectAfterDispatch = False
                    End If
                End If
            End If
            If Not (cSession.dsSiteChannels.Tables("tblSiteChannel") Is Nothing) Then
                ' This only ever sets bInvoiceAfterDespatch, and only when the site channel row
                ' for this channel has the flag set to 1.
                If cSession.dsSiteChannels.Tables("tblSiteChannel").Select("bInvoiceAfterDespatch=1 and ChannelID=" & iSaleChannelID).Length > 0 Then
                    bInvoiceAfterDespatch = True
                End If
            End If


            ' The batch button needs all of these: a company row with bWithLargeStock true (DBNull
            ' counts as false), a sale order whose type is not 3, and channel 4. btnScanBatch is
            ' hidden in both branches.
            If Not (cSession.CompanyData.Tables("tblCompany") Is Nothing) AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso _
                IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True AndAlso dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") <> 3 AndAlso iSaleChannelID = 4 Then
                btnBatch.Visible = True
                btnScanBatch.Visible = False
            Else
                btnBatch.Visible = False
                btnScanBatch.Visible = False
            End If

            ToolTip1.SetToolTip(btnIncreaseQty, "Increase Qty.")
            ToolTip1.SetToolTip(btnDecreaseQty, "Decrease Qty.")
            ToolTip1.SetToolTip(btnBatch, "Select batch.")
            ToolTip1.SetToolTip(btnScanBatch, "Select batch scan.")
            ToolTip1.SetToolTip(btnTrackableRangeSelect, "Trackable Number Range Selection")
            dgvDetails.ClearSelection()



            ''tax rule id
            Dim taxchannalList() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iSaleChannelID)
            If taxchannalList.Length > 0 Then
                ' A DBNull TaxRuleID falls back to NEW_2009_RATE. If the channel is not in the
                ' list, TaxRuleID is left unchanged.
                TaxRuleID = CInt(IIf(IsDBNull(taxchannalList(0)("TaxRuleID")), enumTaxRules.NEW_2009_RATE, taxchannalList(0)("TaxRuleID")))
            End If


        Catch ex As Exception
            ' Any failure during load is shown to the user, and the form stays open with the steps
            ' completed so far.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


#End Region

#Region "Code behind events"
    Private Sub btnProductsAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductsAdvanced.Click
        Try
            Dim rowprod As DataRow = GetSelectedProduct(BindingContext, dgvDetails)

            ' Nothing happens when no grid row is selected.
            If rowprod Is Nothing Then Exit Sub

            Dim iDespatchDetailID As Integer = CInt(rowprod("DespatchDetailID"))
            If Not bConnectAfterDispatch Then
                ' When connecting is not done after despatch, saved sale order item rows are added
                ' back to dsSaleLocal. The TrackableItemID check skips items already present, so
                ' repeated clicks do not duplicate rows.
                If (Not (dtSaleOrderItemCopy Is Nothing)) AndAlso Not (dtSaleOrderItemCopy.Select().Length <= 0) Then

                    For Each drSaleOrder As DataRow In dtSaleOrderItemCopy.Rows
                        If (dsSaleLocal.Tables("tblSaleOrderItem").Select("TrackableItemID = " & drSaleOrder("TrackableItemID")).Length = 0) Then
                            dsSaleLocal.Tables("tblSaleOrderItem").ImportRow(drSaleOrder)
                        End If
                    Next

                End If
            End If
            Dim frmDA As New frmDespatchNAdvance(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, iDespatchDetailID, dtDisregardConnection, dtDisregardConnectionComponents, dtSaleOrderItemCopy, bConnectAfterDispatch)
            frmDA.SalestarOwner = Me
            frmDA.SaleChannelID = iSaleChannelID
            frmDA.StartPosition = FormStartPosition.CenterScreen

            ' The dialog edits the shared datasets directly. Dispose is needed because a form
            ' shown with ShowDialog is not disposed when it closes.
            frmDA.ShowDialog()
            frmDA.Dispose()

            ' The grid is rebuilt from the datasets the dialog changed, then the row with the same
            ' DespatchDetailID is selected again.
            PopulateDespatchDetails()

            SetSelectedProduct(iDespatchDetailID, BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub btnProductsSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductsSimple.Click
        Try


            Dim rowprod As DataRow = GetSelectedProduct(BindingContext, dgvDetails)

            If Not rowprod Is Nothing Then

                Dim iDespatchDetailID As Integer = CInt(rowprod("DespatchDetailID"))
                Dim _bIntangible As Boolean = CBool(rowprod("bIntangible"))
                ' Intangible rows cannot be despatched through the simple dialog.
                If _bIntangible Then
                    Exit Sub
                End If
                Dim frmDS As New frmDespatchNSimple(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, CInt(rowprod("ProductID")), 1, CInt(rowprod("DespatchDetailID")), Nothing, bConnectAfterDispatch)
                frmDS.SalestarOwner = Me
                frmDS.StartPosition = FormStartPosition.CenterScreen
                frmDS.ShowDialog()
                frmDS.Dispose()

                ' As with the advanced dialog, the grid is refreshed and the previous row is
                ' selected again after the dialog closes.
                PopulateDespatchDetails()

                SetSelectedProduct(iDespatchDetailID, BindingContext, dgvDetails)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Both navigation buttons only delegate. The moving logic is in NavNext and NavPrevious.
    ''' </summary>
    Private Sub btnNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        NavNext()
    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click
        NavPrevious()
    End Sub

#End Region

End Class
