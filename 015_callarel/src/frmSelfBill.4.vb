' Builds and emails a self-bill CSV export, and holds an older routine that saves self bills to
' the web service in stages and prints them. ExportAndEmail flattens the service's export table
' into CSV text, writes it beside the program with SaveTextToFile and App_Path, mails it with the
' invoice files, then deletes the temporary files through DeleteFile. Saveold makes four save
' round trips, each sending only pending changes and replacing mdsSelfBills with what the service
' returns. Later stages read the IDs that earlier saves return, so the order of the stages
' matters. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.Reports
Imports Calritro.View.Commission
Imports System.IO
Partial Public Class frmSelfBill
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns True only when the mail send reports success; the early exits and the exception path
    ''' fall through to the Boolean default of False.
    ''' </summary>
    Private Function ExportAndEmail(ByVal iDealerID As Integer, ByVal iInvoiceID As Integer, ByVal sSendAddress As String) As Boolean
        Try


            ' An invoice ID of zero means there is nothing to export.
            If iInvoiceID = 0 Then Exit Function

            Dim sTextFile As String = ""
            Dim dsData As DataSet
            dsData = oWS.SelfBillExport(cSession.DealerCode, iInvoiceID)
            If dsData Is Nothing Then Exit Function

            Dim bSelfBillSuccess As Boolean
            Dim bSelfBillDetailsSuccess As Boolean

            ' The header counter is never reset, so the header block is written only for the first
            ' row. For columns A,B,C,D and a first row 1,2,3,4, the text becomes "A,1", "B,2" and
            ' "C,D," on separate lines, then "3,4,".
            Dim iRowcunterHeder As Integer = 0
            Dim iRowcunterBody As Integer = 0
            For Each drw As DataRow In dsData.Tables(0).Rows
                If iRowcunterHeder = 0 Then
                    For Each dcl As DataColumn In drw.Table.Columns

                        ' The first two columns are written as name,value pairs on their own
                        ' lines. The remaining column names form one comma-separated header line.
                        If iRowcunterHeder < 2 Then
                            sTextFile = sTextFile & dcl.ColumnName.ToString() & "," & drw.Item(dcl.ColumnName) & vbCrLf
                            iRowcunterHeder = iRowcunterHeder + 1
                        Else
                            sTextFile = sTextFile & dcl.ColumnName.ToString() & ","
                            iRowcunterHeder = iRowcunterHeder + 1
                        End If
                    Next
                End If
                ' Each data row starts on a new line, and the first one also ends the header line.
                sTextFile = sTextFile & vbCrLf
                For Each dcl As DataColumn In drw.Table.Columns

                    ' The first two columns already appear as name,value pairs above, so row
                    ' values start at the third column. Every value keeps a trailing comma.
                    If iRowcunterBody > 1 Then
                        sTextFile = sTextFile & drw.Item(dcl.ColumnName) & ","

                    End If
                    iRowcunterBody = iRowcunterBody + 1
                Next
                ' Resets the column position so the next row skips its first two columns again.
                iRowcunterBody = 0
            Next

            '''Created CSV file in BaseDirectory
            Dim dsCustomer As DataSet
            ' The shared service object gets the session credentials before the customer lookup.
            Dim auth As New Calritro.View.Common.ws.cCalritroAuthentication
            auth.UserName = Calritro.View.Common.cSession.UserName
            auth.Password = Calritro.View.Common.cSession.Password

            Common.oWS.cCalritroAuthenticationValue = auth
            dsCustomer = oWS.CustomerListAll(iDealerID, Calritro.View.Common.cSession.DealerCode)

            Dim oMail As New cMail
            ' Free-text-only mode sends the invoice file as the main attachment in place of the
            ' CSV and attaches no detail files.
            If chkFreetextOnly.Checked = False Then
                SaveTextToFile(sTextFile, App_Path() & "SelfBill.csv")
                ' VB array bounds are inclusive, so this array has three slots. Slot 1 is filled
                ' only when a detail file name exists, and slot 2 stays Nothing.
                Dim sSelfbillDetail(2) As String
                sSelfbillDetail(0) = mSelfBillInvoiceFileName
                If mSelfBillInvoiceDetailFileName.Trim() <> "" Then
                    sSelfbillDetail(1) = mSelfBillInvoiceDetailFileName
                End If

                bSelfBillSuccess = oMail.Send(cMail.enumMailType.SelfBill, dsCustomer, False, App_Path() & "SelfBill.csv", sSendAddress, sSelfbillDetail, "", Nothing, "", False, False, "", False)
                ' The CSV is temporary and is removed right after the send, whatever the send
                ' returned.
                DeleteFile(App_Path() & "SelfBill.csv")
            Else
                bSelfBillSuccess = oMail.Send(cMail.enumMailType.SelfBill, dsCustomer, False, mSelfBillInvoiceFileName, sSendAddress, Nothing, "", Nothing, "", False, False, "", False)

            End If

            ' The invoice and detail files are deleted after sending, even when the send failed.
            If mSelfBillInvoiceFileName.Length > 0 Then DeleteFile(mSelfBillInvoiceFileName)
            If mSelfBillInvoiceDetailFileName.Length > 0 Then DeleteFile(mSelfBillInvoiceDetailFileName)

            If bSelfBillSuccess = True Then Return True

            Return False

        Catch ex As Exception
            ' Errors are shown to the user rather than rethrown, so the caller sees only a False
            ' result.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Errors from Kill are swallowed, so a missing or locked file is silently left as is.
    ''' </summary>
    Private Sub DeleteFile(ByVal filename As String)
        Try
            Kill(filename)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Overwrites any existing file, because the append flag is False. Returns True only if the
    ''' write completed; on error it shows the message and returns False.
    ''' </summary>
    Public Shared Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using sw As New StreamWriter(FullPath, False)

                sw.Write(strData)
                sw.Close()
            End Using
            bAns = True
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return bAns
    End Function
    ''' <summary>
    ''' Callers append a file name straight onto this directory, e.g. App_Path() &amp;
    ''' "SelfBill.csv".
    ''' </summary>
    Function App_Path() As String
        App_Path = AppDomain.CurrentDomain.BaseDirectory
    End Function
    Private Sub Saveold()
        Try
            Dim sInvoiceIDs As String = ""

            ' Stops quietly when the list is empty, asks for confirmation, then requires at least
            ' one dealer ticked in SelectDealer.
            If mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Count = 0 Then Exit Sub
            If MessageBox.Show("Do you want to Create Self Bills", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            If mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1").Length = 0 Then
                MessageBox.Show("Please Select Dealers", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.None)
                Exit Sub
            End If
            GetSelfBill(-1)

            Dim bByte() As Byte

            Dim bSelfBillConnection() As Byte
            Dim bSelfBillCommission() As Byte
            Dim sStatus As Integer
            Dim sStatusConnection As Integer
            Dim sStatusComm As Integer

            Dim dsStatmentDetails As DataSet
            ' The statement details cover everything up to 23:59:59 on the period date. They feed
            ' both the connection stage and the commission stage below.
            Dim bStatmentdetails() As Byte = oWS.SelfBillCommissionStatmentDetails(cSession.DealerCode, CDate(Format(PriodDate, "dd/MMM/yyyy") & " 23:59:59"), chkIgnoreDate.Checked)
            dsStatmentDetails = DecompressDataSet(bStatmentdetails, Nothing)
            ' Select is run again on each pass, so the loop walks the ticked dealers in filter
            ' order.
            For iCounter As Integer = 0 To mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1").Length - 1
                Dim drw = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")(iCounter)
                If Val(drw("SelectDealer") & "") = 1 Then
                    'Add Data for Self Bill
                    Dim drSelfBill As DataRow
                    drSelfBill = mdsSelfBills.Tables("tblSelfBill").NewRow
                    With drSelfBill
                        .Item("DealerID") = drw("DealerID")
                        .Item("BillingDate") = Format(dtpBillingDate.Value, "dd/MMM/yyyy HH:mm:ss")
                        If drw("LastSelfBillingDate") Is DBNull.Value Then
                            .Item("FromDate") = DBNull.Value
                        Else
                            .Item("FromDate") = Format(drw("LastSelfBillingDate"), "dd/MMM/yyyy")
                        End If
                        ' Each new self bill takes the next reference number from the shared
                        ' reference sequence.
                        .Item("SelfBillReferance") = mCommon.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 24).ToString
                        .Item("ToDate") = Format(PriodDate, "dd/MMM/yyyy")
                        .Item("TotalCommission") = drw("DealerCommissionDue")
                        .Item("TotalAdjustment") = drw("DealerCommissionAdjustment")
                        .Item("TotalFreeTextCommission") = drw("FreeTextValue")
                        .Item("TotalVat") = drw("Vat")
                        .Item("Total") = drw("Total")
                        .Item("CreatedEmployeeId") = cSession.LogedInEmployeeID
                    End With
                    mdsSelfBills.Tables("tblSelfBill").Rows.Add(drSelfBill)
                End If
            Next
            Dim dsChanges As DataSet
            ' Only the added header rows are sent. The returned dataset replaces mdsSelfBills, and
            ' later stages read SelfBillID from it, so connection rows can only be built after
            ' this save.
            dsChanges = mdsSelfBills.GetChanges
            bByte = CompressDataset(dsChanges)
            mdsSelfBills = DecompressDataSet(oWS.SaveSelfBillByte(cSession.DealerCode, bByte, CDate(Format(PriodDate, "dd/MMM/yyyy"))), sStatus)
            'Add Data for Self Bill Connection
            Dim intConnectionID As Integer

            ' Uses the same DealerID filter for each saved self bill to pick up its statement
            ' rows.
            For Each drw As DataRow In mdsSelfBills.Tables("tblSelfBill").Rows
                Dim RowsConnection() As DataRow = dsStatmentDetails.Tables("SelfBillCommissionStatmentDetails").Select("DealerID=" & drw("DealerID"))
                For Each drw_connection As DataRow In RowsConnection
                    Dim drSelfBillConection As DataRow
                    ' VB locals declared in a loop body without an initializer keep their value
                    ' between iterations. That lets the current connection row and its running
                    ' totals carry over until the ConnectionID changes.
                    Dim HandsetCommission As Decimal
                    Dim HandsetAdjustment As Decimal
                    ' Consecutive detail rows with the same ConnectionID merge into one connection
                    ' row with summed totals. For IDs 7,7,9 with commission 10,5,3, this gives row
                    ' 7 with 15 and row 9 with 3. The merge relies on detail rows arriving grouped
                    ' by ConnectionID.
                    If intConnectionID <> drw_connection("ConnectionID") Then
                        drSelfBillConection = mdsSelfBills.Tables("tblSelfBillConnection").NewRow
                        mdsSelfBills.Tables("tblSelfBillConnection").Rows.Add(drSelfBillConection)
                        HandsetCommission = 0
                        HandsetAdjustment = 0
                    End If

                    With drSelfBillConection
                        .Item("SelfBillID") = drw("SelfBillID")
                        .Item("ConnectionID") = drw_connection("ConnectionID")
                        intConnectionID = drw_connection("ConnectionID")
                        HandsetCommission = HandsetCommission + Val(drw_connection("DealerCommissionDue") & "")
                        HandsetAdjustment = HandsetAdjustment + Val(drw_connection("DealerCommissionAdjustment") & "")
                        Dim iProductTypeID As Double
                        iProductTypeID = Val(drw_connection("ProductTypeID"))
                        ' Product type 1 fills the handset columns, 2 the tariff columns and 5 the
                        ' SIM card columns. Any other type adds only to the totals and the phone
                        ' and user fields.
                        If iProductTypeID = 1 Then
                            .Item("HandsetID") = drw_connection("ProductID")
                            .Item("HandsetName") = drw_connection("ProductName")
                            .Item("HandsetItemID") = drw_connection("TrackableItemID")
                            .Item("HandsetItemDescription") = drw_connection("ConnectionDesc")
                        ElseIf iProductTypeID = 2 Then
                            .Item("TariffID") = drw_connection("ProductID")
                            .Item("TariffName") = drw_connection("ProductName")
                        ElseIf iProductTypeID = 5 Then
                            .Item("SimCardID") = drw_connection("ProductID")
                            .Item("SimCardName") = drw_connection("ProductName")
                            .Item("SimCardItemID") = drw_connection("TrackableItemID")
                            .Item("SimCardItemDescription") = drw_connection("SimCardName")
                        End If
                        .Item("PhoneNumber") = drw_connection("PhoneNumber")
                        .Item("UserName") = drw_connection("UserName")
                        .Item("TotalCommission") = HandsetCommission
                        .Item("TotalAdjustment") = HandsetAdjustment
                    End With


                Next
            Next
            ' The second save returns the connection rows with their SelfBillConnectionID values,
            ' which the commission stage looks up.
            dsChanges = mdsSelfBills.GetChanges
            bSelfBillConnection = CompressDataset(dsChanges)
            mdsSelfBills = DecompressDataSet(oWS.SaveSelfBillByte(cSession.DealerCode, bSelfBillConnection, CDate(Format(PriodDate, "dd/MMM/yyyy"))), sStatusConnection)

            For Each drw As DataRow In mdsSelfBills.Tables("tblSelfBill").Rows
                Dim RowsComm() As DataRow = dsStatmentDetails.Tables("SelfBillCommissionStatmentDetails").Select("DealerID=" & drw("DealerID"))
                ' Each statement detail row becomes one commission row. Its amount comes from the
                ' detail's DealerCommissionAdjustment.
                For Each drc As DataRow In RowsComm
                    Dim drSelfBillCommission As DataRow
                    drSelfBillCommission = mdsSelfBills.Tables("tblSelfBillCommission").NewRow
                    With drSelfBillCommission
                        ' Takes the first saved connection row with this ConnectionID across the
                        ' whole table; the lookup is not limited to the current self bill.
                        .Item("SelfBillConnectionID") = mdsSelfBills.Tables("tblSelfBillConnection").Select("ConnectionID =" & drc("ConnectionID"))(0)("SelfBillConnectionID")
                        .Item("ConnectionComponentID") = drc("ConnectionComponentID")
                        .Item("ComponentName") = drc("ProductName")
                        .Item("ConnectionComponentCommissionID") = drc("ConnectionComponentCommissionID")
                        .Item("CommissionElementID") = drc("ProductCategoryCommissionElementID")
                        .Item("CommissionElementName") = drc("ElementName")
                        .Item("SelfBillingStatusID") = drc("SelfBillingStatusID")
                        .Item("Commission") = drc("DealerCommissionAdjustment")
                    End With
                    mdsSelfBills.Tables("tblSelfBillCommission").Rows.Add(drSelfBillCommission)
                Next


            Next

            dsChanges = mdsSelfBills.GetChanges
            bSelfBillCommission = CompressDataset(dsChanges)
            mdsSelfBills = DecompressDataSet(oWS.SaveSelfBillByte(cSession.DealerCode, bSelfBillCommission, CDate(Format(PriodDate, "dd/MMM/yyyy"))), sStatusComm)

            For iCounter As Integer = 0 To mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1").Length - 1
                Dim drwSelfBillList As DataRow
                drwSelfBillList = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")(iCounter)
                If Val(drwSelfBillList("SelectDealer") & "") = 1 Then
                    Dim drwSelfBill As DataRow
                    ' Finds the saved self bill for this dealer by DealerID so the free-text row
                    ' can point at its SelfBillID.
                    drwSelfBill = mdsSelfBills.Tables("tblSelfBill").Select("DealerID=" & drwSelfBillList("DealerID"))(0)

                    Dim drSelfBillFreeText As DataRow
                    ' A free-text row is added for every ticked dealer, including those whose
                    ' free-text value is zero.
                    drSelfBillFreeText = mdsSelfBills.Tables("tblSelfBillFreeText").NewRow
                    With drSelfBillFreeText
                        .Item("SelfBillID") = drwSelfBill("SelfBillID")
                        .Item("Description") = drwSelfBillList("FreeTextDesc")
                        .Item("Commission") = drwSelfBillList("FreeTextValue")
                    End With
                    mdsSelfBills.Tables("tblSelfBillFreeText").Rows.Add(drSelfBillFreeText)
                    ' Only a non-zero free-text value adds a "Free Text Commission" section row.
                    ' The row copies the dealer's identity and address fields from the dealer's
                    ' first SelfBilledInvoice row.
                    If drwSelfBillList("FreeTextValue") <> 0 Then
                        'append free text section to SelfBilledInvoice
                        Dim drFreeText As DataRow
                        drFreeText = dsStatmentDetails.Tables("SelfBilledInvoice").NewRow

                        Dim drSelfBilledInvoice As DataRow
                        drSelfBilledInvoice = dsStatmentDetails.Tables("SelfBilledInvoice").Select("DealerID =" & drwSelfBillList("DealerID"))(0)
                        dsStatmentDetails.Tables("SelfBilledInvoice").Rows.Add(drFreeText)

                        With drFreeText
                            .Item("DealerID") = drSelfBilledInvoice("DealerID")
                            .Item("OrganisationName") = drSelfBilledInvoice("OrganisationName")
                            .Item("DealerCommissionAdjustment") = drwSelfBillList("FreeTextValue")
                            .Item("NetworkName") = drwSelfBillList("FreeTextDesc")
                            .Item("NetworkID") = drSelfBilledInvoice("NetworkID")
                            .Item("AccountCode") = drSelfBilledInvoice("AccountCode")
                            .Item("CustomerAddress") = drSelfBilledInvoice("CustomerAddress")
                            .Item("StatDate") = drSelfBilledInvoice("StatDate")
                            .Item("SectionID") = 3
                            .Item("SectionName") = "Free Text Commission"
                            .Item("IsVatCustomer") = drwSelfBillList("IsVatCustomer")
                        End With
                    End If


                    ' Collects dealer IDs with a trailing comma, e.g. "4,9,", for the report
                    ' filter below.
                    sInvoiceIDs = sInvoiceIDs & drwSelfBillList("DealerID") & ","
                End If
            Next

            dsChanges = mdsSelfBills.GetChanges
            ' The free-text save runs only when something is pending, and it reuses the commission
            ' status variable.
            If Not dsChanges Is Nothing Then
                Dim bSelfBillFreeText() As Byte = CompressDataset(dsChanges)
                mdsSelfBills = DecompressDataSet(oWS.SaveSelfBillByte(cSession.DealerCode, bSelfBillFreeText, CDate(Format(PriodDate, "dd/MMM/yyyy"))), sStatusComm)
            End If
            ' Nothing is printed when no dealer was processed.
            If sInvoiceIDs.Trim().Length = 0 Then Exit Sub
            dsStatmentDetails = oWS.SelfBillCommissionStatmentDetailsRePrint(cSession.DealerCode, 0, 0, CDate(Format(PriodDate, "dd/MMM/yyyy")))
            ''2009-02-05 Start
            Dim dsNewSelfBill = New DataSet
            Dim drSelfBillReport() As DataRow
            Dim drSelfBillInvoice() As DataRow
            ' Mid drops the trailing comma, so "4,9," becomes the filter DealerID in (4,9).
            drSelfBillReport = dsStatmentDetails.Tables("SelfBillCommissionStatmentDetails").Select("DealerID in (" & Mid(sInvoiceIDs, 1, Len(sInvoiceIDs) - 1) & ")")
            ' The statement rows and the invoice rows for those dealers are merged into one new
            ' dataset for printing.
            dsNewSelfBill.Merge(drSelfBillReport)
            drSelfBillInvoice = dsStatmentDetails.Tables("SelfBilledInvoice").Select("DealerID in (" & Mid(sInvoiceIDs, 1, Len(sInvoiceIDs) - 1) & ")")
            dsNewSelfBill.Merge(drSelfBillInvoice)
            PrintReport(dsNewSelfBill, ReportOption.BothPrint)
            ''2009-02-05 End

            GetInvoiceListForPriod()
        Catch ex As Exception
            ' An error at any stage only shows a message. Nothing here reverses the saves already
            ' sent to the service.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
