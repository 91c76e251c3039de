' Drives the despatch screen's save and export work: it sets which status and connection controls
' are shown for the current despatch status, checks the delivery method, decides whether invoices
' are merged, and saves the despatch. Save validates, copies the form into the despatch data and
' writes it; after a successful update it prints the follow-up documents in a fixed order, and
' after an exception it reloads the despatch and picks an edit mode from the reloaded status.
' ExportData turns the despatched trackable numbers into CSV text and hands it to SaveTextToFile,
' writing either to the configured export folder or to the application directory. The methods
' share many form fields, such as bVirtual, blCurrentCompletionStatus, iSaleChannelID, dsDespatch
' and the invoice flags, so they read state set elsewhere in the form.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Common.mCommon
Imports Calritro.Reports
Imports System.Data.SqlClient
Imports Calritro.View.Sale
Imports Calritro.View.Customer
Imports callarel.cardtransaction
Imports System.Drawing.Printing
Imports Calritro.PDFGenarator
Imports calritro.View.Global
Imports System.Collections.Generic
Imports System
Imports System.Windows.Forms
Imports Word = Microsoft.Office.Interop.Word
Imports System.Net.Mail



Partial Public Class frmDespatchN
    Inherits frmBase

    ''' <summary>
    ''' Tested as a Boolean in Save to decide whether shipping labels print before the other
    ''' despatch documents or after them.
    ''' </summary>
    Private bCreateAtDespatch As Object

#Region "Despatch Status Migth Change Manually"

    ''' <summary>
    ''' Calls EnableStatusTypeButtons with the given status on every path, so the controls are
    ''' always refreshed. The status names are looked up in lstDespatchStatusType at run time. The
    ''' result is False only when the status matches none of the listed names, and True for all the
    ''' named ones.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal DespatchStatusType As Integer) As Boolean
        Select Case DespatchStatusType
            Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified")
                SetOrderStatusType = True
            Case lstDespatchStatusType("Completed")
                SetOrderStatusType = False
            Case lstDespatchStatusType("Cancelled")
                SetOrderStatusType = False
            Case lstDespatchStatusType("Collected")
                SetOrderStatusType = False
            Case lstDespatchStatusType("Delivered")
                SetOrderStatusType = False
            Case Else
                EnableStatusTypeButtons(DespatchStatusType)
                Return False
        End Select
        EnableStatusTypeButtons(DespatchStatusType)
        Return True
    End Function

    ''' <summary>
    ''' Hides the finalise, cancel, collect, connect and undo-connect buttons first, so each status
    ''' branch only turns on what it needs. Finalise, cancel and collect are enabled only for
    ''' non-virtual despatches, and even then they stay hidden unless a branch below shows them.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal DespatchStatusType As Integer)
        Try
            btnStatusFinalise.Visible = False
            btnStatusCancel.Visible = False
            btnStatusCollect.Visible = False
            btnConnect.Visible = False
            btnUndoConnect.Visible = False

            If bVirtual Then
                btnStatusFinalise.Enabled = False
                btnStatusCancel.Enabled = False
                btnStatusCollect.Enabled = False
            Else
                btnStatusFinalise.Enabled = True
                btnStatusCancel.Enabled = True
                btnStatusCollect.Enabled = True
            End If

            ' System setting 73 decides whether customer-received details can be recorded. If the
            ' setting row is missing, bShowCustomerReceived keeps whatever value it already had.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=73").Length > 0 Then
                bShowCustomerReceived = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=73")(0).Item("Value"))
            End If

            '---------------------------------
            'Despatch can not be modified.
            '---------------------------------
            If blCurrentCompletionStatus = True Then
                ' Worked case: a Completed, non-virtual despatch on a ServicePro sale that is not
                ' a virtual order type shows an enabled collect button and an enabled connect
                ' button, and hides undo-connect.
                Select Case DespatchStatusType
                    Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified")
                        btnStatusCollect.Visible = True
                        btnStatusCollect.Enabled = False
                        btnConnect.Visible = False
                        btnUndoConnect.Visible = False
                    Case lstDespatchStatusType("Completed")
                        btnStatusCollect.Visible = True
                        If bVirtual = True Then
                            btnStatusCollect.Enabled = False
                        Else
                            btnStatusCollect.Enabled = True
                        End If

                        ' The connect button is offered only for ServicePro and CurryMobile sales,
                        ' and never for sale orders of the virtual type. The same test is repeated
                        ' in the Collected branch, the fallback branch and the not-completed
                        ' branch.
                        If iSaleChannelID = enumSaleChannelID.ServicePro OrElse iSaleChannelID = enumSaleChannelID.CurryMobile Then
                            If iSaleOrderTypeID = CInt(enumSaleOrderType.Virtual) Then
                                btnConnect.Visible = False
                                btnUndoConnect.Visible = False
                                btnConnect.Enabled = False
                            Else
                                btnConnect.Visible = True
                                btnUndoConnect.Visible = False
                                btnConnect.Enabled = True
                            End If
                        Else
                            btnConnect.Visible = False
                            btnUndoConnect.Visible = False
                        End If
                    Case lstDespatchStatusType("Collected")
                        ' With the setting on, a Collected despatch exposes the received date, the
                        ' received button, the delivery status and the note for editing. The
                        ' collect button stays hidden here because it was hidden at the top.
                        If bShowCustomerReceived = True Then
                            lblCustomerReceivedDate.Visible = True
                            dtCustomerReceivedDate.Visible = True
                            dtCustomerReceivedDate.Enabled = True
                            btnCustomerReceived.Visible = True
                            btnCustomerReceived.Enabled = True
                            lblCustomerDeliveryStatus.Visible = True
                            cmbCustomerDeliveryStatus.Visible = True
                            cmbCustomerDeliveryStatus.Enabled = True
                            lblNote.Visible = True
                            txtNote.Visible = True
                            txtNote.Enabled = True

                        Else
                            btnStatusCollect.Visible = True
                            btnStatusCollect.Enabled = False
                            If iSaleChannelID = enumSaleChannelID.ServicePro OrElse iSaleChannelID = enumSaleChannelID.CurryMobile Then
                                If iSaleOrderTypeID = CInt(enumSaleOrderType.Virtual) Then
                                    btnConnect.Visible = False
                                    btnUndoConnect.Visible = False
                                    btnConnect.Enabled = False
                                Else
                                    btnConnect.Visible = True
                                    btnUndoConnect.Visible = False
                                    btnConnect.Enabled = True
                                End If
                            Else
                                btnConnect.Visible = False
                                btnUndoConnect.Visible = False
                            End If
                        End If
                    ' Delivered shows the same customer-received controls as Collected, but
                    ' read-only, and hides both connect buttons.
                    Case lstDespatchStatusType("Delivered")
                        lblCustomerReceivedDate.Visible = True
                        dtCustomerReceivedDate.Visible = True
                        dtCustomerReceivedDate.Enabled = False
                        btnCustomerReceived.Visible = True
                        btnCustomerReceived.Enabled = False
                        btnConnect.Visible = False
                        btnUndoConnect.Visible = False
                        lblCustomerDeliveryStatus.Visible = True
                        cmbCustomerDeliveryStatus.Visible = True
                        cmbCustomerDeliveryStatus.Enabled = False
                        lblNote.Visible = True
                        txtNote.Visible = True
                        txtNote.Enabled = False
                    Case Else
                        btnStatusCollect.Visible = True
                        btnStatusCollect.Enabled = False
                        If iSaleChannelID = enumSaleChannelID.ServicePro OrElse iSaleChannelID = enumSaleChannelID.CurryMobile Then
                            If iSaleOrderTypeID = CInt(enumSaleOrderType.Virtual) Then
                                btnConnect.Visible = False
                                btnUndoConnect.Visible = False
                                btnConnect.Enabled = False
                            Else
                                btnConnect.Visible = True
                                btnUndoConnect.Visible = False
                                btnConnect.Enabled = True
                            End If
                        Else
                            btnConnect.Visible = False
                            btnUndoConnect.Visible = False
                        End If
                        btnCustomerReceived.Visible = False
                        lblCustomerDeliveryStatus.Visible = False
                        cmbCustomerDeliveryStatus.Visible = False
                        lblNote.Visible = False
                        txtNote.Visible = False
                End Select
            Else
                ' When the completion status flag is off, a qualifying non-virtual order gets both
                ' connect and undo-connect, both enabled.
                If iSaleChannelID = enumSaleChannelID.ServicePro OrElse iSaleChannelID = enumSaleChannelID.CurryMobile Then
                    If iSaleOrderTypeID = CInt(enumSaleOrderType.Virtual) Then
                        btnConnect.Visible = False
                        btnUndoConnect.Visible = False
                        btnUndoConnect.Enabled = False
                        btnConnect.Enabled = False
                    Else
                        btnConnect.Visible = True
                        btnUndoConnect.Visible = True
                        btnUndoConnect.Enabled = True
                        btnConnect.Enabled = True
                    End If
                Else
                    btnConnect.Visible = False
                    btnUndoConnect.Visible = False
                End If
            End If
        Catch ex As Exception
            ' Errors are reported and swallowed, so any visibility changes made before the failure
            ' stay in effect.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Only the delivery method is checked. An empty selection or a non-numeric selected value
    ''' fails, and focus moves to the courier list. If an exception is reported, the function falls
    ''' through and returns False.
    ''' </summary>
    Private Function ValidateInputs() As Boolean
        Try
            If Not IsNumeric(cmbCourier.SelectedValue) Then
                MsgBox("Delivery Method is required", MsgBoxStyle.Exclamation, "calritro connect")
                cmbCourier.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Has no declared return type; its result is the bInvoicesMerged field. Cached customer data
    ''' in dsCustomerData is preferred. The web service is queried only when that dataset is Nothing
    ''' or has no tables, so a cached dataset with an empty table sets nothing.
    ''' </summary>
    Private Function CheckInvoicesShouldBeMearged()
        Try
            '08-Sep-10
            If CustomerID > 0 Then
                Dim oCustomerRow As DataRow
                If Not (dsCustomerData Is Nothing) AndAlso dsCustomerData.Tables.Count > 0 Then
                    If dsCustomerData.Tables(0).Rows.Count > 0 Then
                        oCustomerRow = dsCustomerData.Tables(0).Rows(0)
                        ' A DBNull bMergeInvoices value counts as False.
                        bMergeInvoices = IIf(IsDBNull(oCustomerRow.Item("bMergeInvoices")), False, oCustomerRow.Item("bMergeInvoices"))
                    End If
                Else
                    ' The shared web service proxy is given the session credentials before it is
                    ' called.
                    Dim oAuthendication As New Calritro.View.Common.ws.cCalritroAuthentication
                    oAuthendication.UserName = cSession.UserName
                    oAuthendication.Password = cSession.Password
                    Common.oWS.cCalritroAuthenticationValue = oAuthendication
                    Dim dsCustomer As DataSet = Common.oWS.CustomerListAll(CustomerID, cSession.DealerCode)
                    If Not dsCustomer Is Nothing Then
                        If Not dsCustomer Is Nothing AndAlso dsCustomer.Tables(0).Rows.Count > 0 Then
                            Dim dr As DataRow = dsCustomer.Tables(0).Rows(0)
                            bMergeInvoices = IIf(IsDBNull(dr("bMergeInvoices")), False, dr("bMergeInvoices"))
                        End If
                    End If
                End If
            End If
            ' This method only ever sets bInvoicesMerged to True, when the sale is not
            ' single-invoice and the customer merges invoices; it never clears the flag.
            If bSingleInvoice = False And bMergeInvoices = True Then
                bInvoicesMerged = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Call order matters: ValidateInputs gates everything, AssignDespatchData copies the form into
    ''' the despatch data, and only then does UpdateDespatchData persist it. Returns True only after
    ''' a successful update. A failed validation, a failed update or an exception all return False.
    ''' </summary>
    Private Function Save() As Boolean
        Try
            If ValidateInputs() Then
                AssignDespatchData()
                If UpdateDespatchData() = True Then
                    'Print forms after despatch have successfully been completed
                    If mbPendingDocumentPrintingSystemSetting = False Then
                        ' Automatic printing runs only when pending document printing is turned
                        ' off. Documents print in this order: invoice, labels (if
                        ' bCreateAtDespatch), despatch note, cash-back vouchers, terms, connection
                        ' list, connection applications, then labels (if not bCreateAtDespatch).
                        GetDataForPrint()
                        'When sale is created as Scan and Send --> no automatic columns set
                        If Me.iSaleChannelID = enumSaleChannelID.ScanAndSent Then
                            If bInvoicesMerged = False And bInvoiceAfterDespatch = False Then
                                IfNeededPrintInvoice()
                            End If
                        Else
                            IfNeededPrintInvoice()
                        End If
                        If bCreateAtDespatch Then
                            If Not IsNothing(dsDespatch) Then
                                ' Labels print from a copy of dsDespatch, so later changes to
                                ' dsDespatch do not affect the label data.
                                dsDespatchLabelPrint = dsDespatch.Copy()
                            End If

                            IfNeededPrintLables()
                        End If
                        IfNeededPrintDespatchNote()

                        IfNeededPrintCashBackVouchers()
                        IfNeededPrintTermsAndConditions()
                        IfNeededPrintConnectionList()
                        'Print Connections
                        If bThisStagePrintConnections = True Then
                            PrintConnectionApplication(iSaleID, 0, False, True, iNoOfConnections, iDespatchID, -1)
                        End If
                        If Not bCreateAtDespatch Then
                            If Not IsNothing(dsDespatch) Then
                                dsDespatchLabelPrint = dsDespatch.Copy()
                            End If

                            IfNeededPrintLables()
                        End If
                    End If

                    ' The despatch letter is printed whether or not pending document printing is
                    ' on. It uses the first sale order row's reference and iTemplateID.
                    If bDespatchLetterPrint Then
                        If Not (dtSaleOrder Is Nothing) AndAlso dtSaleOrder.Rows.Count > 0 Then
                            Dim saleOrderRef As String = dtSaleOrder.Rows(0)("SaleOrderRef").ToString()
                            My.Forms.frmSaleReprint.PrintDespatchLetter(saleOrderRef, iTemplateID)
                        End If
                    End If
                    If sError.Length > 0 Then
                        ' The first character of sError is dropped before display. The plain
                        ' success message is suppressed when the owning form is frmManager.
                        MsgBox("Following connection(s) not connected since user has removed some product from the dispatch." & vbNewLine & sError.Remove(0, 1), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    ElseIf Not TypeOf CalritroOwner Is frmManager Then
                        MsgBox("Successfully Updated", MsgBoxStyle.Information, "calritro connect")
                    End If
                    Return True
                Else
                    ' When the concurrency failure means the despatch was never created, the
                    ' method returns at once without reloading. Otherwise it reloads and falls
                    ' through to return False.
                    If bConcurrenceyWithDespatchNotCreated = True Then
                        Return False
                    End If
                    ReloadAfterConcurrencyFailure()
                End If
            End If
        Catch ex As Exception
            ' After an exception the despatch and sale are reloaded and the lookups repopulated,
            ' so the screen mode can be reset from the stored status rather than from what was on
            ' screen.
            LoadDespatchAndSale()
            PopulateLookups(False)
            If Not dsDespatch Is Nothing Then
                If Not dsDespatch.Tables("tblDespatch") Is Nothing AndAlso dsDespatch.Tables("tblDespatch").Rows.Count > 0 Then
                    Dim _despatchStatus As Integer = CInt(dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID"))

                    Select Case _despatchStatus
                        ' Error, Cancelled and Delivered despatches reopen read-only. Created and
                        ' Modified ones first merge newly picked items and intangibles that are
                        ' not connected, then reopen for editing.
                        Case lstDespatchStatusType("Error"), lstDespatchStatusType("Cancelled"), lstDespatchStatusType("Delivered")
                            eMode = enumMode.nView
                        Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified")
                            MergeNewlyPicked()
                            MergeIntangibleNotConnected()
                            eMode = enumMode.Edit
                        Case Else
                            eMode = enumMode.Edit
                    End Select
                Else
                    ' A dataset with no despatch row means nothing was saved, so all picked and
                    ' intangible items are merged (including standalone connected ones) and the
                    ' form returns to Add mode.
                    MergeNewlyPicked()
                    MergeIntangibleNotConnected()
                    MergeIntangibleConnected_Standalone(False)
                    eMode = enumMode.Add
                End If
            Else
                eMode = enumMode.View
            End If
            ' The error is shown only after the mode is restored, and the function then returns
            ' False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the tblDespatchedTrackableNumbers table is absent or empty, and also on
    ''' any exception, without showing a message.
    ''' </summary>
    Private Function ExportData(ByVal dsData As DataSet, Optional ByVal bNotForEmails As Boolean = False) As Boolean
        Try
            Dim strToBeWriten As String = ""
            Dim trackingNumbersAvailable As Boolean = False
            Dim writeStringToFile As Boolean = False
            If Not dsData.Tables.Contains("tblDespatchedTrackableNumbers") Then
                Return False
            Else
                Dim iColCount As Integer = 0
                If dsData.Tables("tblDespatchedTrackableNumbers").Rows.Count > 0 Then
                    For Each rowTrackingNumbers As DataRow In dsData.Tables("tblDespatchedTrackableNumbers").Rows
                        ' The translated header is written once, on the first row only, because
                        ' iColCount is non-zero afterwards. Every field, header or value, is
                        ' followed by a comma and nothing is quoted. For example, two columns A
                        ' and B with two rows give "A,B," then "a1,b1," then "a2,b2,", each row on
                        ' its own line.
                        If iColCount = 0 Then
                            For Each colHeaders As DataColumn In rowTrackingNumbers.Table.Columns
                                strToBeWriten &= mCommon.TranslateText(colHeaders.ColumnName.ToString(), "") & ","
                                iColCount += 1
                            Next
                        End If
                        strToBeWriten &= vbNewLine
                        For Each colTrackingNumbers As DataColumn In rowTrackingNumbers.Table.Columns
                            strToBeWriten = strToBeWriten & rowTrackingNumbers.Item(colTrackingNumbers.ColumnName) & ","
                        Next
                    Next
                Else
                    Return False
                End If
            End If
            Dim oAuthendication As New Calritro.View.Common.ws.cCalritroAuthentication
            oAuthendication.UserName = cSession.UserName
            oAuthendication.Password = cSession.Password
            Common.oWS.cCalritroAuthenticationValue = oAuthendication
            ' For non-email exports the file goes to sExportFilePath. If that folder does not
            ' exist, the file goes to the application directory instead and bFilePathNotExists
            ' records the fallback. Otherwise the fixed file DespatchedTrackables.csv in the
            ' application directory is overwritten.
            If bNotForEmails Then


                If Not My.Computer.FileSystem.DirectoryExists(sExportFilePath) Then
                    sExportFilePath = App_Path()
                    bFilePathNotExists = True
                End If

                ' The file name comes from the first despatch row, using DespatchNo if that column
                ' exists and Reference if not. Slashes are removed so the value can be used in a
                ' file name.
                If dtDespatch.Columns.Contains("DespatchNo") Then
                    sDespatchReference = dtDespatch.Rows(0)("DespatchNo").ToString().Replace("/", "")
                ElseIf dtDespatch.Columns.Contains("Reference") Then
                    sDespatchReference = dtDespatch.Rows(0)("Reference").ToString().Replace("/", "")
                End If

                ' A trailing backslash is ensured before joining, so "D:\Out" becomes
                ' "D:\Out\Despatched file_DN12.csv" for despatch number "DN/12".
                sExportFilePath = IIf(sExportFilePath.EndsWith("\"), sExportFilePath, sExportFilePath & "\")
                Dim sExportFileName As String = sExportFilePath & "Despatched file_" & sDespatchReference.Replace("/", "") & ".csv"
                If Not SaveTextToFile(strToBeWriten, sExportFileName) Then Return False
            Else
                If Not SaveTextToFile(strToBeWriten, App_Path() & "DespatchedTrackables.csv") Then Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The StreamWriter path constructor creates the file or overwrites an existing one. Returns
    ''' True only once the text has been written and the writer disposed. Write errors are shown in
    ''' a message box and give False, which ExportData then passes on.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using oReader As New System.IO.StreamWriter(FullPath)
                oReader.Write(strData)
                oReader.Close()
            End Using
            bAns = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return bAns
    End Function

    ''' <summary>
    ''' Returns the application domain's base directory. It typically ends with a directory
    ''' separator, which lets ExportData append a file name to it directly.
    ''' </summary>
    Function App_Path() As String
        Return System.AppDomain.CurrentDomain.BaseDirectory
    End Function
End Class
