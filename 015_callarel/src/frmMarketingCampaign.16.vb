' Handlers and helpers for the marketing campaign form. One path merges a prospect's row into a
' mail-merge document through Word automation, prints it and any attachment files on the chosen
' printer, and returns the merged file as bytes. The others finish the campaign through the save
' handler, open prospect and scheduler dialogs, enable or disable controls by campaign status, and
' keep the advanced-allocation grid's tick boxes in step with its data table. They share the
' form's prospect list dataset, its allocation tables and the web service client. Option Compare
' Text makes every string "=" below ignore case, including the printer-name comparisons.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View
Imports Calritro.View.UserControls
Imports Calritro.View.Presenter
Imports Calritro.View.Commission
Imports Calritro.View.Customer
Imports Calritro.View.Utility
Imports System.Drawing.Printing
Imports System.IO
Imports System.Threading
Imports Salestar.PDFGenarator
Imports System.Text.RegularExpressions
Imports Calritro.View.Commission.Views
Imports Calritro.View.Stock

Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region " Event Rising  "

    ''' <summary>
    ''' Opens the template, overwrites each merge field with the matching column of
    ''' drProspectDetail, prints the result to the mail-merge printer, and returns the saved
    ''' document's bytes. The field name is the third space-separated token of the field code, so a
    ''' code text " MERGEFIELD City " splits into "", "MERGEFIELD", "City" and reads column City.
    ''' bPrinted is set only after PrintOut. If Word can't be created or an exception is caught, the
    ''' function returns Nothing.
    ''' </summary>
    Private Function PrintDocumentsForProspect(ByVal MailMergeTemplate As String, ByVal drProspectDetail As DataRow, ByRef bPrinted As Boolean) As Byte()

        Dim wordApp As Object
        Dim fldMailMergeField As Microsoft.Office.Interop.Word.MailMergeField
        Dim appProcess As System.Diagnostics.Process
        Dim sDefaultPrinter As String
        Dim fInfo As FileInfo
        Dim FileLen As Long
        Dim objStream As FileStream
        Dim iPrinter As Integer
        Dim sTempFolder As String
        Dim sTempFilePath As String
        ' The merged copy is always saved under the fixed name DataDoc.doc in the temp folder, and
        ' the Finally block deletes it on every path.
        sTempFolder = My.Computer.FileSystem.SpecialDirectories.Temp & "\"
        Try

            ' wordApp is late-bound through CreateObject, so all member calls on it are resolved
            ' at run time.
            wordApp = CreateObject("Word.Application")
            If Not IsNothing(wordApp) Then
                wordApp.visible = False
                wordApp.Documents.Open(MailMergeTemplate)

                sTempFilePath = sTempFolder & "DataDoc.doc"

                ' Selecting a field and then calling TypeText replaces the field itself with
                ' literal text, so the saved document no longer contains merge fields.
                For Each fldMailMergeField In wordApp.ActiveDocument.MailMerge.Fields
                    fldMailMergeField.Select()
                    Dim sFieldCode As String = fldMailMergeField.Code.Text
                    Dim sSplits() As String = sFieldCode.Split(" "c)

                    ' Field codes with fewer than three tokens are left unchanged in the document.
                    If sSplits.Length > 2 Then
                        If Not drProspectDetail.Table.Columns(sSplits(2)) Is Nothing Then
                            ' A DBNull or empty value, and a column missing from the row's table,
                            ' are all typed as one space, so no field is ever replaced by nothing.
                            If Convert.ToString(IIf(IsDBNull(drProspectDetail.Item(sSplits(2))), " ", drProspectDetail.Item(sSplits(2)))) = "" Then
                                wordApp.Selection.TypeText(" ")
                            Else
                                wordApp.Selection.TypeText(Convert.ToString(IIf(IsDBNull(drProspectDetail.Item(sSplits(2))), " ", drProspectDetail.Item(sSplits(2)))))
                            End If
                        Else
                            wordApp.Selection.TypeText(" ")
                        End If
                    End If
                Next

                ' DoNotSetAsSysDefault:=1 makes Word print to the textbox printer without changing
                ' the system default printer.
                wordApp.WordBasic.FilePrintSetup(Printer:=txtMailMergePrinterPath.Text.Trim, DoNotSetAsSysDefault:=1)
                wordApp.PrintOut()
                System.Threading.Thread.Sleep(200)
                bPrinted = True

                Dim dataBuff As Byte()
                ' The merged document is saved, and Word is then closed and quit before the file
                ' is read back. Clearing wordApp keeps the Finally block from quitting Word a
                ' second time.
                wordApp.ActiveDocument.SaveAs(sTempFilePath)
                wordApp.Documents.Close()
                wordApp.Quit(Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
                wordApp = Nothing

                fInfo = New FileInfo(sTempFilePath)
                objStream = fInfo.OpenRead
                FileLen = objStream.Length
                ' The upper bound FileLen - 1 gives exactly FileLen bytes: a 24,576-byte file
                ' gives indices 0 to 24575, and an empty file gives an empty array.
                ReDim dataBuff((FileLen) - 1)
                If FileLen > 0 Then
                    objStream.Read(dataBuff, 0, CInt(FileLen))
                    objStream.Close()
                End If
                ' The current default printer is recorded before any switch, so it can be restored
                ' after the attachments print.
                sDefaultPrinter = DefaultPrinterName()

                ' The shell "Print" verb takes no printer argument here, so the mail-merge printer
                ' is made the system default for the attachment loop. The switch is skipped when
                ' the names already match, ignoring case.
                If Not sAttachments Is Nothing AndAlso sAttachments.Length > 0 Then
                    If Not sDefaultPrinter.Trim = txtMailMergePrinterPath.Text.Trim Then
                        SetDefaultPrinter(txtMailMergePrinterPath.Text.Trim, "", "")
                    End If
                    For iPrinter = 0 To sAttachments.Length - 1
                        ' Attachment paths that no longer exist are skipped without any message.
                        If My.Computer.FileSystem.FileExists(sAttachments(iPrinter)) Then
                            appProcess = New System.Diagnostics.Process
                            appProcess.StartInfo.FileName = sAttachments(iPrinter)
                            appProcess.StartInfo.Verb = "Print"
                            appProcess.StartInfo.CreateNoWindow = True
                            appProcess.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
                            ' Each print process is waited on (up to a minute, as some viewers stay
                            ' open), so the default printer is switched back only after every shell
                            ' print has been handed off.
                            If appProcess.Start() Then
                                appProcess.WaitForExit(60000)
                            End If
                            appProcess.Close()
                            appProcess.Dispose()
                        End If
                    Next
                    ' The old default is restored only if it was switched and its name was read.
                    ' DefaultPrinterName returns "" on failure, and in that case the mail-merge
                    ' printer stays the default.
                    If Not sDefaultPrinter.Trim = txtMailMergePrinterPath.Text.Trim Then
                        If Not sDefaultPrinter = "" Then
                            SetDefaultPrinter(sDefaultPrinter, "", "")
                        End If
                    End If
                End If
                Return dataBuff
            End If

        Catch exc As Exception
            ' After this message the function returns Nothing. bPrinted can already be True if the
            ' failure came after PrintOut.
            MessageBox.Show(exc.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            ' Word is still referenced here only if the normal quit was never reached, so this
            ' path shuts down an instance left open by an exception.
            If Not IsNothing(wordApp) Then
                If Not IsNothing(wordApp.ActiveDocument) Then wordApp.Documents.Close()
                wordApp.Quit()
                wordApp = Nothing
            End If
            If My.Computer.FileSystem.FileExists(sTempFilePath) Then My.Computer.FileSystem.DeleteFile(sTempFilePath)
        End Try

    End Function


    ''' <summary>
    ''' Compares PrinterName to every installed printer in upper case. It returns True if any name
    ''' matches and False when no printer matches.
    ''' </summary>
    Private Function CheckValidPrinters(ByVal PrinterName As String) As Boolean
        Dim sPrinters As String
        CheckValidPrinters = False
        For Each sPrinters In PrinterSettings.InstalledPrinters
            If sPrinters.ToUpper = PrinterName.ToUpper Then
                CheckValidPrinters = True
            End If
        Next
    End Function

    ''' <summary>
    ''' A new PrinterSettings starts on the system default printer, so its PrinterName is the
    ''' default. Any exception gives "".
    ''' </summary>
    Public Shared Function DefaultPrinterName() As String
        Dim oPS As New System.Drawing.Printing.PrinterSettings
        Try
            DefaultPrinterName = oPS.PrinterName
        Catch ex As System.Exception
            DefaultPrinterName = ""
        Finally
            oPS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes "name,driver,port" to the Device entry of the windows profile section, then
    ''' broadcasts WM_WININICHANGE so running programs reread it. Callers here pass empty driver and
    ''' port, giving for example "Office Laser,,". Exceptions are swallowed, so a failed switch goes
    ''' unnoticed.
    ''' </summary>
    Private Sub SetDefaultPrinter(ByVal PrinterName As String, ByVal DriverName As String, ByVal PrinterPort As String)
        Dim sToWrite As String
        Try
            sToWrite = PrinterName + "," + DriverName + "," + PrinterPort
            WriteProfileString("windows", "Device", sToWrite)
            SendMessage(HWND_BROADCAST, WM_WININICHANGE, 0, "windows")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnFinishCampaign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinishCampaign.Click
        Try
            ' Only a campaign that is neither Finished nor Pending can be finished. The
            ' confirmation defaults to No.
            If Not tCampaignStatus = CampaignStatus.Finished AndAlso Not tCampaignStatus = CampaignStatus.Pending Then
                If mCommon.MsgBox("Are you sure you want to finish the campaign?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.No Then
                    Exit Sub
                Else
                    ' Once the status is set, the save handler is called directly, so the finished
                    ' status is stored through the same path as a user save.
                    SetStatus = CampaignStatus.Finished
                    btnSave.Enabled = True
                    btnSave_Click(Nothing, Nothing)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub lnkViewSheduler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkViewSheduler.Click

        ' The scheduler dialog opens only while scheduler population is ticked. It is modal and is
        ' disposed when it closes.
        If chkPopulateProspectsByScheduler.Checked Then
            Dim fMaintenancePlan As New frmProspectMaintenancePlan
            fMaintenancePlan.SalestarOwner = Me
            fMaintenancePlan.StartPosition = FormStartPosition.CenterScreen
            fMaintenancePlan.ShowDialog()
            fMaintenancePlan.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Opens the prospect screen with a table of the same schema that holds only the IDs of
    ''' prospects not yet allocated. The other columns stay empty. Nothing opens when every prospect
    ''' is allocated.
    ''' </summary>
    Private Sub lnkUnAllocatedProspects_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkUnAllocatedProspects.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dtUnAllocatedProspects As New DataTable
            Dim arrRows() As DataRow
            Dim dr As DataRow
            Dim drNew As DataRow

            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                dtUnAllocatedProspects = dsCampaignProspectList.Tables("tblCampaignProspectList").Clone

                ' IsNull(...,0) = 0 treats a null allocation detail ID the same as 0. CurrentRows
                ' leaves deleted rows out.
                arrRows = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) =0", Nothing, DataViewRowState.CurrentRows)

                If arrRows.Length > 0 Then
                    For Each dr In arrRows
                        drNew = dtUnAllocatedProspects.NewRow
                        drNew.Item("CampaignProspectListID") = dr.Item("CampaignProspectListID")
                        dtUnAllocatedProspects.Rows.Add(drNew)
                    Next
                    'Open Specific Prospect screen and pass the table.
                    Me.Cursor = Cursors.Default
                    Dim dd As New frmProspect(iCampaignID, True, txtCampaignName.Text.Trim)
                    dd.dtCampaignProspectList = dtUnAllocatedProspects
                    dd.SalestarOwner = Me
                    dd.StartPosition = FormStartPosition.CenterScreen
                    dd.ShowDialog()
                    dd.Dispose()
                End If
            End If
        Catch exc As Exception
            mCommon.MsgBox(exc.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub lnkNumberOfProspects_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNumberOfProspects.LinkClicked

        Dim TotalProspects As Integer
        Dim NumProspects As Integer
        Dim fProspect As frmProspect
        Try
            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                TotalProspects = 0
                ' Counts the non-deleted rows. For example, 10 rows with 2 deleted gives 8.
                NumProspects = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows).Length
                TotalProspects = NumProspects.ToString

                If TotalProspects > 0 Then
                    ' The prospect screen opens only for a saved campaign whose prospect dataset
                    ' has no pending changes. Otherwise the user is asked to save first.
                    If iCampaignID > 0 AndAlso dsCampaignProspectList.GetChanges Is Nothing Then
                        fProspect = New frmProspect(iCampaignID, txtCampaignName.Text.Trim)
                        fProspect.SalestarOwner = Me
                        fProspect.StartPosition = FormStartPosition.CenterScreen
                        fProspect.ShowDialog()
                        fProspect.Dispose()
                        ' After the dialog closes, the list is reloaded from the service, and the
                        ' prospect count and unallocated count are recalculated from the new data.
                        dsCampaignProspectList = oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                        DisplayNumberOfProspects()

                        CalculateUnallocatedProspects()

                    Else
                        mCommon.MsgBox("Please save the campaign to view the prospects.", MsgBoxStyle.Information, "salestar connect")
                    End If
                End If
            End If
        Catch exc As Exception
            mCommon.MsgBox(exc.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when more than one allocation detail row has bSelect = 1, or when exactly one
    ''' does but its ID differs from the grid's current row. For example, current ID 7 and ticked ID
    ''' 9 gives False. It returns True in every other case, including missing or empty tables, an
    ''' empty grid and no ticked rows.
    ''' </summary>
    Private Function IsHililigtedRowDifferFromSelectedRow() As Boolean
        Dim bReady As Boolean = True
        Dim iCallListAllocationDetailID As Integer
        Dim dgCurrencyManager As CurrencyManager
        Dim Call_dataRows As DataRow()
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                If Not dgvAllocationOptions Is Nothing AndAlso dgvAllocationOptions.Rows.Count > 0 AndAlso Not dgvAllocationOptions.CurrentCell Is Nothing Then
                    iCallListAllocationDetailID = 0
                    ' The current row is read through the CurrencyManager of the grid's DataView,
                    ' which follows the grid position. A value that doesn't parse leaves the ID at
                    ' 0.
                    dgCurrencyManager = CType(BindingContext(CType(dgvAllocationOptions.DataSource, DataView)), CurrencyManager)
                    If Integer.TryParse(CType(dgCurrencyManager.Current, DataRowView)("CallListAllocationDetailID"), iCallListAllocationDetailID) Then
                        iCallListAllocationDetailID = Integer.Parse(CType(dgCurrencyManager.Current, DataRowView)("CallListAllocationDetailID").ToString)
                    End If

                    Call_dataRows = dtCallListAllocationDetails.Select("bSelect =1", Nothing, DataViewRowState.CurrentRows)
                    If Call_dataRows.Length > 1 Then
                        bReady = False
                    Else
                        If Call_dataRows.Length = 1 Then
                            If iCallListAllocationDetailID <> Call_dataRows(0).Item("CallListAllocationDetailID") Then
                                bReady = False
                            End If
                        End If
                    End If

                End If
            End If
        End If
        Return bReady
    End Function

    ''' <summary>
    ''' True enables every editing control of the campaign and False disables them all. When
    ''' enabling, only the allocation panels for the current allocation type are turned on: all
    ''' three for a specific allocation, and only the button panel for a pool. Any other allocation
    ''' type leaves the panels as they were.
    ''' </summary>
    Private Sub SetStatusControls(ByVal bNotFinished As Boolean)
        btnSave.Enabled = bNotFinished
        cbCampaignGroup.Enabled = bNotFinished
        cbCompaignCategory.Enabled = bNotFinished
        cmbProcessingSequence.Enabled = bNotFinished
        cbSalesChannel.Enabled = bNotFinished
        btnSearchManager.Enabled = bNotFinished
        btnSelectNewQuery.Enabled = bNotFinished
        btnRunQuery.Enabled = bNotFinished
        btnRefineEditQuery2.Enabled = bNotFinished
        chkPopulateProspectsByScheduler.Enabled = bNotFinished
        lnkViewSheduler.Enabled = bNotFinished
        If bNotFinished Then
            If tAllocationType = AllocationType.AllocateToSpecific Then
                pnlAllocationTypeButtons.Enabled = bNotFinished
                pnlAllocationTypes.Enabled = bNotFinished
                pnlSpecificAllocation.Enabled = bNotFinished
            ElseIf tAllocationType = AllocationType.AllocateToPool Then
                pnlAllocationTypeButtons.Enabled = bNotFinished
            End If
        Else
            pnlAllocationTypeButtons.Enabled = bNotFinished
            pnlAllocationTypes.Enabled = bNotFinished
            pnlSpecificAllocation.Enabled = bNotFinished
        End If


        grpMailMergeOptions.Enabled = bNotFinished
        cbMailMergeDocuments.Enabled = bNotFinished
        btnMailMergeAttAdd.Enabled = bNotFinished
        btnMailMergeAttRemove.Enabled = bNotFinished
        btnMailMergePrint.Enabled = bNotFinished
        btnMailMergePrinterSelect.Enabled = bNotFinished
        btnMailMergeExportFileSelect.Enabled = bNotFinished
        btnMailMergeExport.Enabled = bNotFinished
        btnSelectEmailHTMLSourceFile.Enabled = bNotFinished

        grbCommunicationMediaType.Enabled = bNotFinished
        btnEMailAttAdd.Enabled = bNotFinished
        btnEMailAttRemove.Enabled = bNotFinished
        btnEmailAddField.Enabled = bNotFinished
        btnEmailSend.Enabled = bNotFinished

        btnSMSFileNameBrowse.Enabled = bNotFinished
        btnSMSExport.Enabled = bNotFinished

        btnRefreshCampaign.Enabled = bNotFinished
        btnProcessingSequence.Enabled = bNotFinished
    End Sub

    ''' <summary>
    ''' Pads or cuts the string to exactly iLength characters. ("ABCDEF", 4) gives "ABCD" and ("AB",
    ''' 5) gives "AB" plus three spaces. A negative width throws from Substring.
    ''' </summary>
    Private Function FillStringWithSpaces(ByVal sString As String, ByVal iLength As Integer) As String
        Dim sRet As String = ""
        If sString.Length > iLength Then
            sRet = sString.Substring(0, iLength)
        Else
            sRet = sString & StrDup(iLength - sString.Length, " ")
        End If
        Return sRet
    End Function

    Public Function IsValidEmail(ByVal Email As String) As Boolean
        Dim pattern As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\." & "[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))" & "([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"

        Dim regex As New Regex(pattern)
        Return regex.IsMatch(Email)
    End Function

    Private Sub tpAdvancedAllocation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpAdvancedAllocation.Enter
        Dim dsAdvancedAllocation As DataSet
        Try
            ' The details are fetched from the service only when no table is cached or the cached
            ' table is empty, so an empty result is fetched again on each entry. Otherwise only
            ' the counts are recalculated.
            If dtAdvancedAllocationDetails Is Nothing OrElse dtAdvancedAllocationDetails.Rows.Count = 0 Then
                dsAdvancedAllocation = oWS.CampaignProspectListAdvancedAllocationDetailList(iCampaignID, cSession.DealerCode)
                If Not dsAdvancedAllocation Is Nothing AndAlso dsAdvancedAllocation.Tables.Count > 0 Then
                    dtAdvancedAllocationDetails = dsAdvancedAllocation.Tables(0)
                    dgvAdvancedAllocationDetails.DataSource = dtAdvancedAllocationDetails
                    CalculateAndDisplayAdvancedGridCounts()
                    SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
                End If
            Else
                CalculateAndDisplayAdvancedGridCounts()
                SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
            End If
        Catch exc As Exception
            mCommon.MsgBox(exc.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvAdvancedAllocationDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAdvancedAllocationDetails.CellContentClick
        Dim Call_dataRows As DataRow()
        Dim arrUnselectRows As DataRow()
        Try
            If e.RowIndex >= 0 Then
                If Not dtAdvancedAllocationDetails Is Nothing AndAlso dtAdvancedAllocationDetails.Rows.Count > 0 Then
                    ' Only clicks on the tick-box column, column 0, change data. The clicked row
                    ' is selected first if it isn't already.
                    If e.ColumnIndex = 0 Then
                        If Me.dgvAdvancedAllocationDetails.SelectedRows.Count > 0 Then
                            If dgvAdvancedAllocationDetails.SelectedRows(0).Index <> e.RowIndex Then
                                dgvAdvancedAllocationDetails.Rows(e.RowIndex).Selected = True
                            End If
                        Else
                            dgvAdvancedAllocationDetails.Rows(e.RowIndex).Selected = True
                        End If
                        ' EditedFormattedValue holds the tick box's new state before the cell
                        ' commits, which the cell's Value would not yet show during this event.
                        If dgvAdvancedAllocationDetails.Rows(e.RowIndex).Cells.Item("bSelect").EditedFormattedValue = True Then
                            ' The numeric CallResultID is joined into the filter, for example
                            ' "CallResultID =12", and only the first matching row is updated.
                            Call_dataRows = dtAdvancedAllocationDetails.Select("CallResultID =" & dgvAdvancedAllocationDetails.Rows(e.RowIndex).Cells.Item("CallResultID").Value, Nothing, DataViewRowState.CurrentRows)
                            If Not Call_dataRows Is Nothing AndAlso Call_dataRows.Length > 0 Then
                                Call_dataRows(0).Item("bSelect") = 1
                            End If
                        Else
                            arrUnselectRows = dtAdvancedAllocationDetails.Select("CallResultID =" & dgvAdvancedAllocationDetails.Rows(e.RowIndex).Cells.Item("CallResultID").Value, Nothing, DataViewRowState.CurrentRows)
                            If Not arrUnselectRows Is Nothing AndAlso arrUnselectRows.Length > 0 Then
                                arrUnselectRows(0).Item("bSelect") = 0
                            End If

                        End If
                        ' AcceptChanges commits the tick change, so it doesn't appear as a pending
                        ' edit of the table. The counts and button states are then refreshed from
                        ' the updated flags.
                        dtAdvancedAllocationDetails.AcceptChanges()
                        SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
                        SetButtonEnable()
                    End If
                End If
            End If
        Catch exc As Exception
            mCommon.MsgBox(exc.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
