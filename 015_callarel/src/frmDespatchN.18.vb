' Runs the print steps that follow a completed despatch save and keeps the despatch screen usable
' after a save or a clash with another user. GetDataForPrint makes one web service call and fills
' the shared dsData and dsCompanyData. Each IfNeededPrint method then takes its own tables from
' dsData and passes them to frmDespatchNDetailsPrint. Every print method checks blSaveComplete, a
' "Completed" despatch status and its own bThisStage flag before printing, so GetDataForPrint has
' to fill dsData and dsCompanyData first. The remaining methods reload after a concurrency
' failure, colour and move through the details grid, and set the default parcel weight from the
' selected courier.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Partial Public Class frmDespatchN
    Inherits callarel.frmBase

#Region "Variables"

#End Region

#Region "Despatch Status Types"
#End Region

    ''' <summary>
    ''' Prints the despatch note only after a completed save and only when this stage's despatch
    ''' note flag is set.
    ''' </summary>
    Private Sub IfNeededPrintDespatchNote()

        Try
            If blSaveComplete Then
                ' Only the first despatch row is read; if there are no rows, the exception is
                ' caught below and shown as a message.
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then
                    If bThisStagePrintDespatchNote = True Then

                        Dim dsDespatchNote As New DataSet
                        ' The tracking number table is added only when tblDespatch is present, so
                        ' the print routine gets both tables, the despatch table alone, or
                        ' Nothing.
                        If dsData.Tables("tblDespatch") IsNot Nothing Then
                            dsDespatchNote.Merge(dsData.Tables("tblDespatch"))
                            If dsData.Tables("tblDespatchTrackableNumber") IsNot Nothing Then
                                dsDespatchNote.Merge(dsData.Tables("tblDespatchTrackableNumber"))
                            End If
                        Else
                            dsDespatchNote = Nothing
                        End If

                        frmDespatchNDetailsPrint.PrintDespatchDirect(iDespatchID, dsCompanyData, dsDespatchNote)

                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Colours each grid row by its QtyOutstandingLine value. A numeric value of zero or less gets
    ''' the complete colour; anything else gets the incomplete colour, including a positive number,
    ''' a blank cell or DBNull. For example 0 and -1 are complete, while 3 and DBNull are
    ''' incomplete.
    ''' </summary>
    Public Sub SetGridRowColour(ByRef dgv As DataGridView)

        Try

            If dgv.Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim row As DataGridViewRow
            For Each row In dgv.Rows
                ' AndAlso means the <= 0 comparison is only made on numeric values, so a DBNull or
                ' text cell falls through to the incomplete colour.
                If IsNumeric(dgv.Item("QtyOutstandingLine", row.Index).Value) AndAlso dgv.Item("QtyOutstandingLine", row.Index).Value <= 0 Then
                    row.DefaultCellStyle.BackColor = mCommon.RowColorComplete
                Else
                    row.DefaultCellStyle.BackColor = mCommon.RowColorInComplete
                End If
            Next

        Catch ex As Exception
            ' This handler uses MessageBox.Show directly, unlike the mCommon.MsgBox used by the
            ' other methods here.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Prints cash back vouchers for iSaleID after a completed save when this stage's voucher flag
    ''' is set. The voucher report table is passed on its own, or Nothing if dsData has no such
    ''' table.
    ''' </summary>
    Private Sub IfNeededPrintCashBackVouchers()

        Try
            If blSaveComplete Then
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then
                    If bThisStagePrintCashBackVouchers = True Then

                        Dim dsCashBackN As DataSet
                        If dsData.Tables("CashBackVoucherRpt") IsNot Nothing Then
                            dsCashBackN = New DataSet
                            dsCashBackN.Merge(dsData.Tables("CashBackVoucherRpt"))
                        Else
                            dsCashBackN = Nothing
                        End If
                        frmDespatchNDetailsPrint.PrintCashBackVouchers(iSaleID, dsCashBackN)

                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Builds and prints despatch labels. Unlike the other print steps, it reads the status from
    ''' dsDespatchLabelPrint, and it builds its datasets before checking the label flag.
    ''' </summary>
    Private Sub IfNeededPrintLables()

        Try
            If blSaveComplete Then
                If dsDespatchLabelPrint.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then

                    ' Nothing is printed when no detail line has QtyDespatched > 0. For example,
                    ' if every line is 0, the method returns before any lookup dataset is built.
                    If dtDespatchDetail.Select("QtyDespatched > 0").Length <= 0 Then Return

                    Dim SendTo As String = ""
                    Dim Sendtoname As String = ""
                    Dim astLabel As String = ""
                    Dim iLabelCustomerID As Integer = 0
                    Dim channelID As Integer = 0
                    Dim dsDm As DataSet
                    ' Each lookup table from dsData is copied into its own dataset, or Nothing
                    ' when it is missing. These are the inputs to the label string builder below.
                    If dsData.Tables("tblDeliverymethod") IsNot Nothing Then
                        dsDm = New DataSet
                        dsDm.Merge(dsData.Tables("tblDeliverymethod"))
                    Else
                        dsDm = Nothing
                    End If

                    Dim dsadd As DataSet
                    If dsData.Tables("tblAddressbyObjectType") IsNot Nothing Then
                        dsadd = New DataSet
                        dsadd.Merge(dsData.Tables("tblAddressbyObjectType"))
                    Else
                        dsadd = Nothing
                    End If

                    Dim dscust As DataSet
                    If dsData.Tables("tblCustomer") IsNot Nothing Then
                        dscust = New DataSet
                        dscust.Merge(dsData.Tables("tblCustomer"))
                    Else
                        dscust = Nothing
                    End If

                    Dim ChannelDs As DataSet
                    If dsData.Tables("tblChannel") IsNot Nothing Then
                        ChannelDs = New DataSet
                        ChannelDs.Merge(dsData.Tables("tblChannel"))
                    Else
                        ChannelDs = Nothing
                    End If

                    Dim dsDespatch As New DataSet
                    If dsData.Tables("tblDespatch") IsNot Nothing Then
                        dsDespatch.Merge(dsData.Tables("tblDespatch"))

                    End If


                    ' The invoice ID comes from the saved invoice only when exactly one invoice
                    ' row exists and its InvoiceID is not null. A non-zero result from
                    ' GEtinvoiceUD then replaces it: saved 120 with GEtinvoiceUD 0 gives 120, and
                    ' saved 120 with GEtinvoiceUD 130 gives 130.
                    Dim invoiceID As Integer = 0
                    If dsSavedInvoice.Tables("tblInvoice") IsNot Nothing AndAlso dsSavedInvoice.Tables("tblInvoice").Rows.Count = 1 Then
                        If Not IsDBNull(dsSavedInvoice.Tables("tblInvoice").Rows(0).Item("InvoiceID")) Then
                            invoiceID = dsSavedInvoice.Tables("tblInvoice").Rows(0).Item("InvoiceID")
                        End If
                    End If
                    If Not GEtinvoiceUD() = 0 Then

                        invoiceID = GEtinvoiceUD()

                    End If

                    ' SendTo, iLabelCustomerID and channelID start empty or zero here, and the
                    ' same variables are handed on to PrintLableExtanal.
                    astLabel = CreateStringtoLableGProgramme(iNoOfLabelsToPrint, SendTo, dsDm, dsadd, dscust, ChannelDs, iLabelCustomerID, channelID)


                    ' The label dataset prefers the header and detail tables in
                    ' dsDespatchLabelPrint and falls back to dtDespatch and dtDespatchDetail when
                    ' they are missing. The sale order tables are always added.
                    Dim ds As New DataSet
                    ds.Merge(IIf(dsDespatchLabelPrint.Tables("tblDespatch") Is Nothing, dtDespatch, dsDespatchLabelPrint.Tables("tblDespatch")))
                    ds.Merge(IIf(dsDespatchLabelPrint.Tables("tblDespatchDetail") Is Nothing, dtDespatchDetail, dsDespatchLabelPrint.Tables("tblDespatchDetail")))
                    ds.Merge(dtSaleOrder)
                    ds.Merge(dtSaleOrderDetail)
                    Dim AlaisNo As String = ""
                    If bThisStagePrintLabels = True Then

                        frmDespatchNDetailsPrint.PrintLableExtanal(iNoOfLabelsToPrint, DispatchNo(), SendTo, astLabel, invoiceID, iLabelCustomerID, channelID, AlaisNo, ds)

                    End If
                    ' When AlaisNo is non-empty after the print step, it is stored as
                    ' CourierTrackingNumber on the first despatch row of dsData. The guards skip
                    ' this when dsData, its table or its rows are absent.
                    If AlaisNo <> "" Then
                        If dsData IsNot Nothing AndAlso dsData.Tables("tblDespatch") IsNot Nothing AndAlso dsData.Tables("tblDespatch").Rows.Count > 0 Then
                            dsData.Tables("tblDespatch").Rows(0).Item("CourierTrackingNumber") = AlaisNo
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Prints terms and conditions for the sale channel iSaleChannelID, using the company data and
    ''' the channel table loaded by GetDataForPrint.
    ''' </summary>
    Private Sub IfNeededPrintTermsAndConditions()

        Try
            If blSaveComplete Then
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then
                    If bThisStagePrintTermsAndConditions = True Then

                        Dim dsChannelN As DataSet
                        If dsData.Tables("tblChannel") IsNot Nothing Then
                            dsChannelN = New DataSet
                            dsChannelN.Merge(dsData.Tables("tblChannel"))
                        Else
                            dsChannelN = Nothing
                        End If
                        frmDespatchNDetailsPrint.PrintTermsAndConditions(iSaleChannelID, dsCompanyData, dsChannelN)

                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the despatch and sale after a concurrency failure, then chooses the screen mode from
    ''' the freshly loaded status. The status has to be read after LoadDespatchAndSale so that it
    ''' reflects the other user's change.
    ''' </summary>
    Private Sub ReloadAfterConcurrencyFailure()

        Dim nNewDespatchStatus As Integer
        Try
            LoadDespatchAndSale()
            PopulateLookups(False)

            nNewDespatchStatus = dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID")
            Select Case nNewDespatchStatus
                Case lstDespatchStatusType.Item("Error"), lstDespatchStatusType.Item("Cancelled"), lstDespatchStatusType.Item("Delivered")
                    'Despatch has been modified by another user so allow this user to view despatch note
                    eMode = enumMode.nView
                ' For Created or Modified despatches, MergeNewlyPicked and
                ' MergeIntangibleNotConnected run before the mode is set to Edit.
                Case lstDespatchStatusType.Item("Created"), lstDespatchStatusType.Item("Modified")
                    MergeNewlyPicked()
                    MergeIntangibleNotConnected()
                    'Set edit so can despatch
                    eMode = enumMode.Edit
                Case Else
                    'Any other status is an incomplete despatch/invoice so all users can despatch
                    eMode = enumMode.Edit
            End Select

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Moves the details grid's binding position one row forward or back and returns the row it
    ''' ends on, or Nothing if the view is empty or has no current row. If the current row does not
    ''' match iCurrentDespatchDetailID, SetSelectedProduct first moves the position to that detail.
    ''' Landing on an intangible row causes a recursive step past it, and the direction reverses at
    ''' either end of the grid. On an exception the message is shown and the function returns
    ''' Nothing.
    ''' </summary>
    Overloads Function SelectSubsequentRowOfGrid(ByVal iCurrentDespatchDetailID As Integer, ByVal bNextRow As Boolean) As DataRow

        Dim dmCurrency As CurrencyManager
        Dim dvDetail As DataView

        Try

            dvDetail = New DataView
            dvDetail = CType(dgvDetails.DataSource, DataView)
            dmCurrency = CType(BindingContext(dvDetail), CurrencyManager)

            ' The recursive calls below share this BindingContext, so after they return,
            ' dmCurrency.Current already holds the final position; their return values are not
            ' used.
            If dmCurrency.Count > 0 Then
                If Not IsNothing(dmCurrency.Current) Then
                    If CType(dmCurrency.Current, DataRowView).Row.Item("DespatchDetailID") <> iCurrentDespatchDetailID Then
                        SetSelectedProduct(iCurrentDespatchDetailID, BindingContext, dgvDetails)
                    End If

                    If bNextRow Then
                        'Get next row
                        If dmCurrency.Position <> dmCurrency.Count - 1 Then
                            dmCurrency.Position += 1

                            'increment counter if next row is an intangible
                            If CType(dmCurrency.Current, DataRowView).Row.Item("bIntangible") = True AndAlso dvDetail.ToTable().Select("ISNULL(bIntangible, False) = False").Length > 0 Then
                                If (dmCurrency.Position = dmCurrency.Count - 1) Then
                                    SelectSubsequentRowOfGrid(CType(dmCurrency.Current, DataRowView).Row.Item("DespatchDetailID"), False)
                                Else
                                    SelectSubsequentRowOfGrid(CType(dmCurrency.Current, DataRowView).Row.Item("DespatchDetailID"), True)
                                End If

                            End If
                        End If
                    Else
                        'Get previous row
                        If dmCurrency.Position <> 0 Then
                            dmCurrency.Position -= 1

                            'decrement counter if prev row is an intangible
                            If CType(dmCurrency.Current, DataRowView).Row.Item("bIntangible") = True AndAlso dvDetail.ToTable().Select("ISNULL(bIntangible, False) = False").Length > 0 Then
                                If (dmCurrency.Position = 0) Then
                                    SelectSubsequentRowOfGrid(CType(dmCurrency.Current, DataRowView).Row.Item("DespatchDetailID"), True)
                                Else
                                    SelectSubsequentRowOfGrid(CType(dmCurrency.Current, DataRowView).Row.Item("DespatchDetailID"), False)
                                End If
                            End If
                        End If

                    End If

                    Return CType(dmCurrency.Current, DataRowView).Row
                Else
                    Return Nothing
                End If

            Else
                Return Nothing
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function


    ''' <summary>
    ''' Prints the invoice after a completed save. It needs a saved tblInvoice and this stage's
    ''' invoice flag, and it passes the despatch detail and the saved invoice detail together with
    ''' the invoice table loaded by GetDataForPrint.
    ''' </summary>
    Private Sub IfNeededPrintInvoice()

        Try
            If blSaveComplete Then
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then
                    If dsSavedInvoice.Tables("tblInvoice") IsNot Nothing Then
                        If bThisStagePrintInvoice = True Then
                            Dim dsInvoice As DataSet
                            If dsData.Tables("tblInvoice") IsNot Nothing Then
                                dsInvoice = New DataSet
                                dsInvoice.Merge(dsData.Tables("tblInvoice"))
                            Else
                                dsInvoice = Nothing
                            End If
                            frmDespatchNDetailsPrint.PrintInvoiceDirect(dsDespatch.Tables("tblDespatchDetail"), dsSavedInvoice.Tables("tblInvoiceDetail"), dsCompanyData, dsInvoice)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Loads all print data in one web service call, after a completed save. The per-stage print
    ''' flags, invoice, despatch, sale, courier, customer and workstation are sent together, and the
    ''' result is merged into a fresh dsData. The IfNeededPrint methods read dsData and
    ''' dsCompanyData from here.
    ''' </summary>
    Private Sub GetDataForPrint()
        Try
            Dim iInvoiceID As Integer
            If blSaveComplete Then
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then
                    dsCompanyData = New DataSet
                    dsData = New DataSet
                    Dim dsPrint As New DataSet
                    'if obfuscated price, there is no invoice to print so set to 0

                    Dim drDespatchDetail() As DataRow
                    Dim drInvoiceDetail() As DataRow

                    If iSaleChannelID = enumSaleChannelType.Obfuscated Then
                        iInvoiceID = 0
                    ElseIf bSingleInvoice Then
                        iInvoiceID = 0
                    ElseIf iSaleChannelID = enumSaleChannelType.SaleCenter Then
                        If Not bInvoicesMerged And Not bInvoiceAfterDespatch Then
                            drDespatchDetail = dtDespatchDetail.Select("QtyDespatched > 0")
                            If drDespatchDetail.Length > 0 And Not IsNothing(dsSavedInvoice.Tables("tblInvoiceDetail")) Then
                                For Each drDespatchDetailline As DataRow In drDespatchDetail
                                    drInvoiceDetail = dsSavedInvoice.Tables("tblInvoiceDetail").Select("DespatchDetailID = " & drDespatchDetailline.Item("DespatchDetailID").ToString)
                                    If drInvoiceDetail.Length > 0 Then
                                        iInvoiceID = drInvoiceDetail(0).Item("InvoiceID")
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Else
                        'only anything to be picked when non-obfucstaed sale
                        'only if there are some quantities received on screen and some item on an invoice
                        drDespatchDetail = dtDespatchDetail.Select("QtyDespatched > 0")
                        If drDespatchDetail.Length > 0 And Not IsNothing(dsSavedInvoice.Tables("tblInvoiceDetail")) Then
                            For Each drDespatchDetailline As DataRow In drDespatchDetail
                                drInvoiceDetail = dsSavedInvoice.Tables("tblInvoiceDetail").Select("DespatchDetailID = " & drDespatchDetailline.Item("DespatchDetailID").ToString)
                                If drInvoiceDetail.Length > 0 Then
                                    iInvoiceID = drInvoiceDetail(0).Item("InvoiceID")
                                    Exit For
                                End If
                            Next
                        End If

                    End If

                    ' The session credentials are set on the shared web service object before the
                    ' call, so they remain attached to it after this method finishes.
                    Dim objws As cCalritroAuthentication

                    objws = New cCalritroAuthentication
                    objws.UserName = cSession.UserName
                    objws.Password = cSession.Password

                    Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = objws

                    'call web service to load data
                    dsData.Merge(Calritro.View.Common.Common.oWS.DespatchPrintLoadData(bThisStagePrintInvoice, bThisStagePrintDespatchNote, bThisStagePrintCashBackVouchers, bThisStagePrintTermsAndConditions, bThisStagePrintLabels, bThisStagePrintConnectionList, bThisStagePrintConnections, iInvoiceID, iDespatchID, iSaleID, cmbCourier.SelectedValue, CustomerID, cSession.LogedInWorkstationID, cSession.DealerCode, bExportSerials))

                End If
            End If
            ' These steps run even when the save did not complete. In that case they work on
            ' whatever dsData and dsCompanyData already hold.
            If dsData.Tables("tblCompany") IsNot Nothing Then
                dsCompanyData.Merge(dsData.Tables("tblCompany"))
            Else
                dsCompanyData = Nothing
            End If
            If dsData.Tables("tblDeliveryMethod") IsNot Nothing Then
                ' bCreateAtDespatch is taken from the first delivery method row, and a null value
                ' counts as False.
                bCreateAtDespatch = CBool(IIf(IsDBNull(dsData.Tables("tblDeliveryMethod").Rows(0).Item("bCreateAtDespatch")), False, dsData.Tables("tblDeliveryMethod").Rows(0).Item("bCreateAtDespatch")))
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Prints the connection list for iDespatchID, with the company data loaded by GetDataForPrint,
    ''' after a completed save when this stage's connection list flag is set.
    ''' </summary>
    Private Sub IfNeededPrintConnectionList()

        Try
            If blSaveComplete Then
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.Item("Completed") Then
                    If bThisStagePrintConnectionList = True Then
                        'Connection List will only contain those connections created from this despatch item.
                        'If the despatch item does not contain connections to be created then the connection
                        'list will be empty.

                        Dim dsConnectionList As DataSet
                        If dsData.Tables("tblDespatchConnectionList") IsNot Nothing Then
                            dsConnectionList = New DataSet
                            dsConnectionList.Merge(dsData.Tables("tblDespatchConnectionList"))
                        Else
                            dsConnectionList = Nothing
                        End If

                        frmDespatchNDetailsPrint.PrintConnectionList(iDespatchID, dsCompanyData, dsConnectionList)

                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the Value of system setting 38 from the session settings. The result is True when the
    ''' settings table or that row is missing, or when Value is null. Otherwise it is the stored
    ''' value converted to Boolean, and False is returned if an exception occurs.
    ''' </summary>
    Private Function CheckCompleteInvoiceWithourPrint() As Boolean

        Try
            Dim bReturn As Boolean = False

            If (Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing) AndAlso (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38").Length > 0) Then

                bReturn = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0).Item("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=38")(0).Item("Value"))
            Else
                bReturn = True
            End If
            Return bReturn
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills txtweight with the DefaultWeight of the e-business process linked to the selected
    ''' courier's delivery method, rounded to two decimals. With DefaultMeasuringUnit 2, a
    ''' DefaultWeight of 2500 becomes 2.5; with any other unit, including null (treated as 0), it
    ''' stays 2500.
    ''' </summary>
    Public Sub SetDefaultWeight()
        Try

            Dim iSelectIndex As Integer = -1
            Dim ieBusinessProcessID As Integer
            ' If SelectedValue cannot be converted to Integer, the exception is swallowed and the
            ' index stays -1, which skips the whole weight lookup. Otherwise the index is replaced
            ' by SelectedIndex.
            Try
                iSelectIndex = cmbCourier.SelectedValue
                iSelectIndex = cmbCourier.SelectedIndex
            Catch ess As Exception
                iSelectIndex = -1
            End Try

            If Not iSelectIndex = -1 Then
                Dim dsDeliveryMethod As New DataSet
                ' Rows(0) below assumes the selected DeliverymethodID exists in the session
                ' lookups; if it does not, the outer handler reports the error.
                dsDeliveryMethod.Merge(cSession.SaleDespatchLookups.Tables("tblDeliverymethod").Select("DeliverymethodID=" & cmbCourier.SelectedValue))

                If Not IsDBNull(dsDeliveryMethod.Tables(0).Rows(0).Item("EBusinessProcessID")) Then
                    ieBusinessProcessID = CType(dsDeliveryMethod.Tables(0).Rows(0).Item("EBusinessProcessID"), Integer)
                    Dim dsEBusiness As New DataSet
                    dsEBusiness.Merge(cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EbusinessProcessID = " & ieBusinessProcessID))
                    ' When the process has no DefaultWeight, txtweight is left unchanged. It is
                    ' cleared only when the delivery method has no EBusinessProcessID.
                    If Not IsDBNull(dsEBusiness.Tables(0).Rows(0).Item("DefaultWeight")) Then
                        If IIf(IsDBNull(dsDeliveryMethod.Tables(0).Rows(0).Item("DefaultMeasuringUnit")), 0, dsDeliveryMethod.Tables(0).Rows(0).Item("DefaultMeasuringUnit")) = 2 Then
                            txtweight.Text = Decimal.Round((dsEBusiness.Tables(0).Rows(0).Item("DefaultWeight") / 1000), 2)
                        Else
                            txtweight.Text = Decimal.Round(dsEBusiness.Tables(0).Rows(0).Item("DefaultWeight"), 2)
                        End If
                    End If
                Else
                    txtweight.Text = ""
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#Region "despatch label print "
#End Region
End Class
