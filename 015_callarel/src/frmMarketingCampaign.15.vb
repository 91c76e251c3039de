' Drives the mail merge tab of the marketing campaign form: entering the tab checks the print
' right, refuses to go on while the campaign or its prospect list has unsaved changes, runs each
' built query to fill prospect details, and loads the prospect list, attachments and template
' list. The print button writes the chosen template to a temp file, merges it once per unprocessed
' prospect that has a detail row, records each result as a communication history row and marks the
' prospect processed. It then saves the history, undoing the marks if that fails, and activates
' and saves the campaign. bInitiallyLoadingMailMerge is shared between the tab handler and the
' template combo handler so that binding the combo cannot overwrite the stored template id. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common

Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Form Variables"

    'Data tables

#End Region

#Region "Controls"

#End Region

#Region "MailMerge"

    Private Sub tpMailMerge_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpMailMerge.Enter
        Try
            '1095 Marketing - Allow Mail Merge Print
            If frmUserRightsValidate.VerifyUserRight(1095, 2, cSession.LogedInEmployeeID, True) = True Then
                ' With the right granted, panels are only touched when export is already checked;
                ' otherwise this branch changes nothing and the print selection made further down
                ' decides the panels.
                If rbMailMergeExport.Checked = True Then
                    rbMailMergeExport.Enabled = True
                    pnlMailMergePrint.Enabled = False
                    pnlMailMergeExport.Enabled = True
                End If
            Else
                ' Without the right, the export option is locked, so only the print panel stays
                ' usable.
                rbMailMergeExport.Enabled = False
                pnlMailMergePrint.Enabled = True
                pnlMailMergeExport.Enabled = False
            End If

            ' GetChanges returns Nothing when a dataset has no pending edits, so any unsaved
            ' change to either dataset sends the user back to the first tab; Exit Try still runs
            ' Finally, which resets the cursor and the loading flag.
            If Not dsCampaign.GetChanges Is Nothing OrElse Not dsCampaignProspectList.GetChanges Is Nothing Then
                MsgBox("Please save the campaign to continue with mail merge.", MsgBoxStyle.Information, "calritro connect")
                Me.tcMain.SelectedIndex = 0
                Exit Try
            End If

            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            ' The built query list is fetched from the service only when it is missing or empty,
            ' so later entries to the tab reuse the cached rows.
            If dsBuiltQuery Is Nothing OrElse dsBuiltQuery.Tables("tblBuiltQuery") Is Nothing OrElse dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count = 0 Then
                dsBuiltQuery = New DataSet
                dsBuiltQuery = Common.oWS.BuiltQueryListByCampaignId(iCampaignID, cSession.DealerCode)
            End If

            ' BuiltQueryIDList is refilled from every row's BuiltQueryID only while
            ' iBuiltQueryIDList is Nothing.
            If iBuiltQueryIDList Is Nothing Then
                BuiltQueryIDList = New List(Of Integer)
                For Each Row As DataRow In dsBuiltQuery.Tables("tblBuiltQuery").Rows
                    BuiltQueryIDList.Add(CInt(Row("BuiltQueryID")))
                Next
            End If

            Dim Rows() As DataRow, sQueryText As String

            If Not dsBuiltQuery Is Nothing AndAlso Not dsBuiltQuery.Tables("tblBuiltQuery") Is Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
                ' Each id selects its current rows; only the first row's QueryText is used, and
                ' DBNull becomes "" and is skipped. For ids 4 and 7 where only 7 has text, one
                ' service call is made. Results are merged into dsProspectDetailList, which is not
                ' cleared here, so they add to what it already holds.
                For Each iQueryID As Integer In BuiltQueryIDList
                    Rows = dsBuiltQuery.Tables("tblBuiltQuery").Select("BuiltQueryID =" & iQueryID, Nothing, DataViewRowState.CurrentRows)

                    If Rows.Length > 0 Then
                        sQueryText = CType(IIf(IsDBNull(Rows(0).Item("QueryText")), "", Rows(0).Item("QueryText")), String)
                        If Not sQueryText = "" Then
                            Me.dsProspectDetailList.Merge(Common.oWS.GetProspectQueryResult(sQueryText, "tblProspectDetailList", cSession.DealerCode))
                        End If
                    End If
                Next
            End If

            ' The prospect list is fetched only when absent or empty; if the service still returns
            ' no rows, the user is sent to the second tab (index 1) and the rest of the load is
            ' skipped.
            If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                dsCampaignProspectList = New DataSet
                dsCampaignProspectList = Common.oWS.ListCampaignProspectList(Me.CampaignID, cSession.DealerCode)

                If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                    Me.Cursor = Cursors.Default
                    MsgBox("No prospects have been selected for the campaign. Please select prospects to continue.", MsgBoxStyle.Information, "calritro connect")
                    Me.tcMain.SelectedIndex = 1
                    Exit Try
                End If
            End If

            ' Attachments are loaded once, when the dataset has no tables yet;
            ' dsCampaignAttachment must already be an object here because Tables is read from it
            ' directly.
            If dsCampaignAttachment.Tables.Count <= 0 Then
                dsCampaignAttachment = Common.oWS.CampaignAttachmentList(iCampaignID, cSession.DealerCode)
            End If

            SaveFileDialog1.Filter = "CSV|*.csv"
            SaveFileDialog1.Title = "Export Data To Excel"

            ' Checking print raises rbMailMergePrint_CheckedChanged when the value changes, which
            ' enables the print panel and disables the export panel.
            rbMailMergePrint.Checked = True

            If Not Me.chkMailMergeList Is Nothing AndAlso Not Me.chkMailMergeList.Items Is Nothing AndAlso Me.chkMailMergeList.Items.Count > 0 Then
                Me.chkMailMergeList.Items.Clear()
            End If

            Call BindColumnList()

            ' Templates are fetched again on every entry, unlike the cached lists above.
            dsMailMergeDocumentList = Common.oWS.SearchMailMergeDocuments("", cSession.DealerCode)

            ' Binding a DataSource raises SelectedValueChanged; while this flag is True that
            ' handler ignores it, so iMailMergeTemplateID keeps the stored id and can be reapplied
            ' once binding is done.
            bInitiallyLoadingMailMerge = True
            With Me.cbMailMergeDocuments
                If Not dsMailMergeDocumentList Is Nothing AndAlso Not dsMailMergeDocumentList.Tables("tblMailMergeTemplate") Is Nothing Then
                    .DisplayMember = "Name"
                    .ValueMember = "MailMergeTemplateID"
                    .DataSource = dsMailMergeDocumentList.Tables("tblMailMergeTemplate")
                End If
            End With

            If Not dsMailMergeDocumentList Is Nothing AndAlso Not dsMailMergeDocumentList.Tables("tblMailMergeTemplate") Is Nothing AndAlso dsMailMergeDocumentList.Tables("tblMailMergeTemplate").Rows.Count > 0 Then
                ' Restores the stored template only when the list has rows to match against.
                Me.cbMailMergeDocuments.SelectedValue = iMailMergeTemplateID
            End If

            SetCampaignAttachmentListView()
        Catch ex As Exception
            ' Any failure in the load shows its message; Finally then clears the loading flag and
            ' restores the cursor on every path.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            bInitiallyLoadingMailMerge = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when print becomes checked; the export handler covers the opposite switch, so the
    ''' pair keeps exactly one panel enabled.
    ''' </summary>
    Private Sub rbMailMergePrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMailMergePrint.CheckedChanged
        '1. Display Print Panel only
        Try
            If rbMailMergePrint.Checked = True Then
                Me.pnlMailMergeExport.Enabled = False
                Me.pnlMailMergePrint.Enabled = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the print handler, acting only when export becomes checked.
    ''' </summary>
    Private Sub rbMailMergeExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMailMergeExport.CheckedChanged
        '2. Display export panel only
        Try
            If rbMailMergeExport.Checked = True Then
                Me.pnlMailMergePrint.Enabled = False
                Me.pnlMailMergeExport.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Skipped during the initial binding. CInt turns a Nothing SelectedValue into 0, so clearing
    ''' the selection stores 0.
    ''' </summary>
    Private Sub cbMailMergeDocuments_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMailMergeDocuments.SelectedValueChanged
        Try
            If Not bInitiallyLoadingMailMerge Then
                iMailMergeTemplateID = CInt(cbMailMergeDocuments.SelectedValue)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the selected template to a fixed temp file, MailMergeView.Doc, replacing any earlier
    ''' copy, and starts that path as a process so it opens for viewing.
    ''' </summary>
    Private Sub btnMailMergeDocView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailMergeDocView.Click
        Try
            Dim sFileName As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\MailMergeView.Doc"

            If My.Computer.FileSystem.FileExists(sFileName) Then
                My.Computer.FileSystem.DeleteFile(sFileName)
            End If

            If Not Me.cbMailMergeDocuments.SelectedValue Is Nothing Then
                If Not dsMailMergeDocumentList Is Nothing AndAlso Not dsMailMergeDocumentList.Tables("tblMailMergeTemplate") Is Nothing Then
                    'Get documant from data set here
                    Dim drFile() As DataRow = dsMailMergeDocumentList.Tables("tblMailMergeTemplate").Select("MailMergeTemplateID=" & Me.cbMailMergeDocuments.SelectedValue)

                    ' The filter is built by concatenation, so a selected value of 12 gives
                    ' "MailMergeTemplateID=12"; no matching row means nothing is written or
                    ' opened.
                    If drFile.Length > 0 Then
                        ' The MergeDocument column is cast straight to Byte(); a value that is not
                        ' a byte array lands in the Catch.
                        Dim ByteData As Byte() = CType(drFile(0)("MergeDocument"), Byte())

                        Dim stream As FileStream

                        ' FileMode.Create overwrites any existing file, and the stream is closed
                        ' before the file is opened so the full content is on disk.
                        stream = New FileStream(sFileName, FileMode.Create)
                        stream.Write(ByteData, 0, ByteData.Length)
                        stream.Close()

                        If My.Computer.FileSystem.FileExists(sFileName) Then
                            Dim WordProcess As New Process
                            WordProcess.StartInfo.FileName = sFileName
                            WordProcess.Start()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnMailMergePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailMergePrint.Click
        ' Declared outside Try so Finally can delete the temp template on every exit path.
        Dim sFileName As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\MailMerge.Doc"

        Try
            If My.Computer.FileSystem.FileExists(sFileName) Then
                My.Computer.FileSystem.DeleteFile(sFileName)
            End If

            ' Exit Sub inside Try still runs Finally, so controls are re-enabled and
            ' DeleteAttachments runs even on this early exit.
            If Not My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.Temp) Then
                Exit Sub
            End If

            ' The flag and the disabled group box and close button block re-entry while printing;
            ' Finally restores all three.
            bPrintMailMergeDocuments = True
            Me.gbMailMerge.Enabled = False
            Me.btnClose.Enabled = False

            ' Checks run in order: printer text present, printer accepted by CheckValidPrinters,
            ' template selected; the first failure stops the print.
            If Me.txtMailMergePrinterPath.Text = "" Then
                MsgBox("Please select a printer.", MsgBoxStyle.Information, "calritro connect")
                Exit Try
            End If

            If Not CheckValidPrinters(Me.txtMailMergePrinterPath.Text.Trim) Then
                MsgBox("Please select a valid printer.", MsgBoxStyle.Information, "calritro connect")
                Exit Try
            End If

            If Me.cbMailMergeDocuments.SelectedValue Is Nothing Then
                MsgBox("Please select a mail merge document template.", MsgBoxStyle.Information, "calritro connect")
                Exit Try
            End If

            ' IsNull(bProcessed,0) = 0 counts NULL as unprocessed: rows with True, NULL and False
            ' give two candidates. When both lists have rows but none is unprocessed, nothing is
            ' printed.
            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count > 0 Then
                If Not dsProspectDetailList Is Nothing AndAlso Not dsProspectDetailList.Tables("tblProspectDetailList") Is Nothing AndAlso dsProspectDetailList.Tables("tblProspectDetailList").Rows.Count > 0 Then
                    Dim BuiltQuery() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(bProcessed,0) = 0", Nothing, DataViewRowState.CurrentRows)

                    If BuiltQuery.Length = 0 Then

                        MsgBox("All prospects are already been processed.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                End If
            End If

            ' A fresh history dataset is fetched on each print; new rows are added to its
            ' tblCustomerCommunicationHistory table and the whole dataset is sent back in one save
            ' below.
            dsCustomerCommunicationHistory = Common.oWS.CommunicationHistoryList(-1, -1, -1, -1, -1, -1, -1, cSession.DealerCode)

            ' Attachments are created before merging and removed by DeleteAttachments in Finally.
            Call CreateAttachments()

            If Not Me.cbMailMergeDocuments.SelectedValue Is Nothing Then
                If Not dsMailMergeDocumentList Is Nothing AndAlso Not dsMailMergeDocumentList.Tables("tblMailMergeTemplate") Is Nothing Then
                    'Get documant from data set here

                    Dim drFile() As DataRow = dsMailMergeDocumentList.Tables("tblMailMergeTemplate").Select("MailMergeTemplateID=" & Me.cbMailMergeDocuments.SelectedValue)

                    If drFile.Length > 0 Then
                        Dim ByteData As Byte() = CType(drFile(0)("MergeDocument"), Byte())
                        Dim stream As FileStream
                        stream = New FileStream(sFileName, FileMode.Create)
                        stream.Write(ByteData, 0, ByteData.Length)
                        stream.Close()
                        If My.Computer.FileSystem.FileExists(sFileName) Then
                            ' The same guards are checked again and the unprocessed rows
                            ' reselected before the loop.
                            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count > 0 Then
                                If Not dsProspectDetailList Is Nothing AndAlso Not dsProspectDetailList.Tables("tblProspectDetailList") Is Nothing AndAlso dsProspectDetailList.Tables("tblProspectDetailList").Rows.Count > 0 Then
                                    Dim BuiltQuery() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(bProcessed,0) = 0", Nothing, DataViewRowState.CurrentRows)

                                    For Each row As DataRow In BuiltQuery
                                        ' Details are matched on OwnerID and only the first match
                                        ' is used; a prospect with no detail row is skipped and
                                        ' stays unprocessed.
                                        Dim Rows() As DataRow = dsProspectDetailList.Tables("tblProspectDetailList").Select("OwnerID =" & row("OwnerID"), Nothing, DataViewRowState.CurrentRows)

                                        If Rows.Length > 0 Then
                                            Dim bIsPrintout As Boolean = False
                                            ' A Nothing result leaves the prospect unprocessed and
                                            ' adds no history row, so it is picked up again on the
                                            ' next print.
                                            Dim MailMergeResult As Byte() = PrintDocumentsForProspect(sFileName, Rows(0), bIsPrintout)
                                            If Not MailMergeResult Is Nothing Then
                                                Dim NewRow As DataRow = dsCustomerCommunicationHistory.Tables("tblCustomerCommunicationHistory").NewRow

                                                ' ProspectTypeID 1 links the history row as a
                                                ' customer and 2 as a lead; OwnerID 55 with type 2
                                                ' gives LeadID 55, and any other type sets neither
                                                ' column.
                                                If row("ProspectTypeID") = 1 Then
                                                    NewRow("CustomerID") = row("OwnerID")
                                                ElseIf row("ProspectTypeID") = 2 Then
                                                    NewRow("LeadID") = row("OwnerID")
                                                End If

                                                ' Each history row keeps the merged bytes as Media
                                                ' with FileType .doc and links back to the prospect
                                                ' through CampaignProspectListID.
                                                NewRow("Name") = "MailMergeResult"
                                                NewRow("CampaignProspectListID") = row("CampaignProspectListID")
                                                NewRow("CommunicationMediaTypeID") = 3
                                                NewRow("Media") = MailMergeResult
                                                NewRow("FileType") = ".doc"
                                                NewRow("SenderAddress") = ""
                                                NewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                                NewRow("bSynchronized") = 0

                                                dsCustomerCommunicationHistory.Tables("tblCustomerCommunicationHistory").Rows.Add(NewRow)

                                                ' Marks are made only together with a new history
                                                ' row, and reach the database only when the campaign
                                                ' is saved further down.
                                                row("bProcessed") = True
                                                row("bProcessedUserID") = cSession.LogedInEmployeeID
                                            End If
                                        End If
                                    Next

                                    ' One call saves the history rows for all prospects in this
                                    ' run.
                                    Dim bCommHistorySaved As Boolean = Common.oWS.SaveCommunicationHistoryForMarketingCampaign(dsCustomerCommunicationHistory, cSession.DealerCode)

                                    ' Because marks and history rows are always made together,
                                    ' pending history changes are what show that marks exist to
                                    ' undo.
                                    If Not bCommHistorySaved AndAlso dsCustomerCommunicationHistory.Tables("tblCustomerCommunicationHistory").GetChanges IsNot Nothing Then
                                        ' Only the marks made above are taken back; other unsaved edits stay.
                                        For Each row As DataRow In BuiltQuery
                                            If row("bProcessed").Equals(True) Then
                                                ' Resetting to 0 makes the row match
                                                ' IsNull(bProcessed,0) = 0 again, so a retry
                                                ' reprocesses it.
                                                row("bProcessed") = 0
                                                row("bProcessedUserID") = DBNull.Value
                                            End If
                                        Next
                                        MsgBox("The communication history could not be saved. Please try again.", MsgBoxStyle.Information, "calritro connect")
                                        Exit Try
                                    End If

                                    ' Only a valid campaign is set Active and saved, which also
                                    ' stores the bProcessed marks; if validation fails the marks
                                    ' stay only in memory.
                                    If CampaignValidate() Then
                                        Me.SetStatus = CampaignStatus.Active
                                        Me.Save(False)
                                        Me.btnNew.Enabled = True
                                        Me.btnNewCopy.Enabled = True
                                        Me.tcMain.SelectedIndex = 0
                                        Exit Try
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors from any step, including the merge and the service calls, show here; Finally
            ' still cleans up.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        Finally
            bPrintMailMergeDocuments = False
            Me.gbMailMerge.Enabled = True
            Me.btnClose.Enabled = True
            ' The temp template is removed after all merges, whether printing finished or not.
            If My.Computer.FileSystem.FileExists(sFileName) Then
                My.Computer.FileSystem.DeleteFile(sFileName)
            End If
            Call DeleteAttachments()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a printer; its name goes into txtMailMergePrinterPath, which
    ''' btnMailMergePrint_Click later checks with CheckValidPrinters.
    ''' </summary>
    Private Sub btnMailMergePrinterSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailMergePrinterSelect.Click
        Try
            Dim objPrintDialog As New PrintDialog
            Dim objPrinterSettings As New Drawing.Printing.PrinterSettings

            objPrintDialog.AllowPrintToFile = True
            objPrintDialog.AllowSelection = True
            objPrintDialog.ShowNetwork = True
            objPrintDialog.ShowHelp = True
            objPrintDialog.PrinterSettings = objPrinterSettings

            If objPrintDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog writes the choice into objPrinterSettings, the same object assigned
                ' above, so its PrinterName is read after OK; cancelling leaves the text
                ' unchanged.
                Me.txtMailMergePrinterPath.Text = objPrinterSettings.PrinterName
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

#End Region

End Class
