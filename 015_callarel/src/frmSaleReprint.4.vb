' Option Compare Text makes string comparisons here case-insensitive. The code loads a chosen sale
' order into the reprint form and fills Word despatch-letter templates from a sale order detail
' row, either printing them or previewing them. LoadSelectedSO reads the order reference from
' lblSelectedSO.Tag and calls the web service for the order and its details. It then sets form
' fields such as mintSOID, mintInvoiceID, msDespatchIDs and dsSaleOrderDetail, and shows or hides
' the reprint options. Both despatch methods select each mail-merge field in the open template and
' type over it the value of the row column named by the field code's third word.
Option Compare Text

Imports Calritro.View.Common
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports callarel.cardtransaction
Imports Salestar.PDFGenarator
Imports System.IO
Imports System.Web


Partial Public Class frmSaleReprint
    Inherits frmBase

    ' Identify Sale Order

    Private Function PrintDespatchDocument(ByVal MailMergeTemplate As String, ByVal drSalesOrderDetail As DataRow) As Byte()
        ' WordApp is late bound as Object, so Documents.Open, Selection.TypeText and the other
        ' Word calls are resolved at run time. If CreateObject fails, the Catch shows the message
        ' and the function returns Nothing.
        Dim WordApp As Object
        Dim strSourceFile As String
        Dim sOutPath As String
        Dim doc As Microsoft.Office.Interop.Word.MailMergeField
        Dim bytes() As Byte
        Dim length As Long
        ' The merged copy always goes to DataDoc.doc in the user's temp folder, which is
        ' overwritten on each call and deleted in Finally.
        sOutPath = My.Computer.FileSystem.SpecialDirectories.Temp & "\"
        Try
            WordApp = CreateObject("Word.Application")
            If Not IsNothing(WordApp) Then
                WordApp.visible = False
                WordApp.Documents.Open(MailMergeTemplate)
                strSourceFile = String.Concat(sOutPath, "DataDoc.doc")
                'HANDLE DESPATCH IF THERE IS ANY BLANK DESPATCH ITS STILL A SMALL GAP IN WORD DOCUMENT

                For Each doc In WordApp.ActiveDocument.MailMerge.Fields
                    doc.Select()
                    ' A field code text such as " MERGEFIELD CustomerName " splits on spaces into
                    ' "", "MERGEFIELD" and "CustomerName", so split(2) is the column name. Fields
                    ' with fewer than three parts are left untouched.
                    Dim split() As String = doc.Code.Text.Split(New Char() {" "c})
                    If split.Length > 2 Then
                        ' The string indexer of DataColumnCollection returns Nothing for an
                        ' unknown name. A field whose column is missing is therefore overtyped
                        ' with a single space instead of throwing.
                        If Not IsNothing(drSalesOrderDetail.Table.Columns(split(2))) Then
                            ' DBNull is turned into a space, and an empty value is also typed as a
                            ' space, so the selected field is always replaced by at least one
                            ' character.
                            If Convert.ToString(IIf(IsDBNull(drSalesOrderDetail(split(2))), " ", drSalesOrderDetail(split(2)))) = "" Then
                                WordApp.Selection.TypeText(" ")
                            Else
                                WordApp.Selection.TypeText(Convert.ToString(IIf(IsDBNull(drSalesOrderDetail(split(2))), " ", drSalesOrderDetail(split(2)))))
                            End If
                        Else
                            WordApp.Selection.TypeText(" ")
                        End If
                    End If
                Next

                ' Points Word at the session's report printer without making it the Windows
                ' default printer.
                WordApp.WordBasic.FilePrintSetup(Printer:=cSession.ReportPrinter.Trim(), DoNotSetAsSysDefault:=1)
                WordApp.PrintOut()
                Threading.Thread.Sleep(200)
                ' The merged document is saved so its bytes can be read back once Word has quit
                ' and released the file.
                WordApp.ActiveDocument.SaveAs(strSourceFile)
                WordApp.Documents.Close()
                WordApp.Quit(Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
                ' Clearing WordApp here stops the Finally block from calling Documents.Count and
                ' Quit on an instance that has already quit.
                WordApp = Nothing
                'Open the stream and read it back.
                Dim file As FileInfo = New FileInfo(strSourceFile)
                Dim stream As FileStream = file.OpenRead()

                length = stream.Length
                ' Create a byte array to read data from the stream.
                bytes = New [Byte](length - 1) {}

                ' Read block of bytes from stream into the byte array. 
                If length > 0 Then

                    stream.Read(bytes, 0, CInt(length))
                    ' Close the File Stream.
                    stream.Close()

                End If
                ' Returning inside Try still runs Finally, which deletes the temp file after its
                ' bytes are already in memory.
                Return bytes
            End If

        Catch ex As Exception
            ' After an error the function ends without a Return, so the caller receives Nothing;
            ' this also happens when CreateObject gives Nothing.
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        Finally
            If Not IsNothing(WordApp) Then
                If WordApp.Documents.Count > 0 Then
                    WordApp.Documents.Close()
                End If
                WordApp.Quit()
                WordApp = Nothing
            End If
            If My.Computer.FileSystem.FileExists(strSourceFile) Then
                My.Computer.FileSystem.DeleteFile(strSourceFile)
            End If
        End Try
    End Function
    ''' <summary>
    ''' Does the same merge as PrintDespatchDocument but does not print, save or read bytes back. It
    ''' leaves the merged template open in a visible Word window, and with no Return it always gives
    ''' Nothing.
    ''' </summary>
    Private Function PreviewDespatchDocument(ByVal MailMergeTemplate As String, ByVal drSalesOrderDetail As DataRow) As Byte()
        Dim WordApp As Object
        Dim strSourceFile As String
        Dim sOutPath As String
        Dim doc As Microsoft.Office.Interop.Word.MailMergeField
        sOutPath = My.Computer.FileSystem.SpecialDirectories.Temp & "\"
        Try
            WordApp = CreateObject("Word.Application")
            If Not IsNothing(WordApp) Then
                WordApp.visible = False
                WordApp.Documents.Open(MailMergeTemplate)
                strSourceFile = String.Concat(sOutPath, "DataDoc.doc")
                'HANDLE DESPATCH IF THERE IS ANY BLANK DESPATCH ITS STILL A SMALL GAP IN WORD DOCUMENT

                For Each doc In WordApp.ActiveDocument.MailMerge.Fields
                    doc.Select()
                    Dim split() As String = doc.Code.Text.Split(New Char() {" "c})
                    If split.Length > 2 Then
                        If Not IsNothing(drSalesOrderDetail.Table.Columns(split(2))) Then
                            If Convert.ToString(IIf(IsDBNull(drSalesOrderDetail(split(2))), " ", drSalesOrderDetail(split(2)))) = "" Then
                                WordApp.Selection.TypeText(" ")
                            Else
                                WordApp.Selection.TypeText(Convert.ToString(IIf(IsDBNull(drSalesOrderDetail(split(2))), " ", drSalesOrderDetail(split(2)))))
                            End If
                        Else
                            WordApp.Selection.TypeText(" ")
                        End If
                    End If

                Next

                WordApp.WordBasic.FilePrintSetup(Printer:=cSession.ReportPrinter.Trim(), DoNotSetAsSysDefault:=1)

                ' On success Word is handed to the user visible and is neither closed nor quit
                ' here; it is only shut down in the Catch.
                WordApp.visible = True
                Threading.Thread.Sleep(200)


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
            If Not IsNothing(WordApp) Then
                ' After an error Word is quit without saving, so a half-merged template is
                ' discarded.
                WordApp.Quit(Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
                WordApp = Nothing
            End If
        Finally

        End Try
    End Function
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Loading happens only through the search dialog opened by LoadSOs.
        LoadSOs()
    End Sub
    Private Sub LoadSOs()
        Try
            Dim frmSOSearch As frmSaleSearchForChannels
            ' Searches across all sale order channels; this form is passed as SalestarOwner so the
            ' dialog can reach it.
            frmSOSearch = New frmSaleSearchForChannels(mCommon.SaleOrderChannel.All)

            frmSOSearch.StartPosition = FormStartPosition.CenterScreen
            frmSOSearch.SalestarOwner = Me
            frmSOSearch.ShowDialog()
            frmSOSearch.Dispose()
            ' The flag is set once the modal dialog closes, whatever the user chose in it.
            mblSOsLoaded = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Returns False when no reference is set or the search finds nothing, and True after the form
    ''' is filled. An exception shows a message and falls through to the default False.
    ''' </summary>
    Private Function LoadSelectedSO() As Boolean
        Dim dsSaleOrders As DataSet
        Dim dsMailTemplate As DataSet
        Dim bDespatchLetterExists As Boolean = False

        Try
            ' Labels are cleared first so a failed or empty lookup leaves them blank.
            lblSelectedSO.Text = ""
            lblSaleDate.Text = ""
            lblCustomerName.Text = ""

            If lblSelectedSO.Tag.ToString().Length = 0 Then
                Return False
            End If

            Dim intCustomerTypeID As Integer
            ' The date window runs from 1 Jan 1800 to tomorrow, so any sale dated up to today
            ' matches. Only the first returned row is used.
            dsSaleOrders = Common.oWS.SaleOrderSearchForChannelReturnableOnly(lblSelectedSO.Tag.ToString(), "", 0, 0, New Date(1800, 1, 1), Date.Now.AddDays(1), "", "", "", 0, "", 0, "", "", False, True, True, True, True, cSession.DealerCode)
            If dsSaleOrders.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            mintInvoiceID = CType(dsSaleOrders.Tables(0).Rows(0).Item("InvoiceID"), Integer)
            mintSOID = CType(dsSaleOrders.Tables(0).Rows(0).Item("SaleOrderID"), Integer) ' Can't be Zero
            mintSORef = CType(dsSaleOrders.Tables(0).Rows(0).Item("SaleOrderRef"), String) ' Can't be ""
            ' A missing sale date falls back to the current time.
            mintSODate = IIf(IsDBNull(dsSaleOrders.Tables(0).Rows(0).Item("SaleDate")), Date.Now, dsSaleOrders.Tables(0).Rows(0).Item("SaleDate"))

            ' Detail lines are fetched only when the logged-in employee may view ReprintBarcodes.
            ' Any line with ProductTypeID 21 shows the e-top-up option, which always starts
            ' unchecked.
            If mCommon.AccessPermited(cSession.Permissions.ePermission.ReprintBarcodes, cSession.AccessLevels.eCanView, cSession.LogedInEmployeeID) = True Then
                dsSaleOrderDetail = Common.oWS.SaleOrderDetailList(mintSOID, cSession.DealerCode)
                Dim blETopup As Boolean = False
                For Each drItem As DataRow In dsSaleOrderDetail.Tables("tblSaleOrderDetail").Rows
                    If drItem("ProductTypeID") = 21 Then
                        blETopup = True
                        Exit For
                    End If
                Next
                If blETopup = True Then
                    chkETopupVoucher.Visible = True
                    chkETopupVoucher.Checked = False
                Else
                    chkETopupVoucher.Visible = False
                    chkETopupVoucher.Checked = False
                End If
            End If
            mintSOChannelID = dsSaleOrders.Tables(0).Rows(0).Item("ChannelID")

            lblSelectedSO.Text = dsSaleOrders.Tables(0).Rows(0).Item("SaleOrderRef").ToString()
            If IsDate(dsSaleOrders.Tables(0).Rows(0).Item("SaleDate")) = True Then
                lblSaleDate.Text = CType(dsSaleOrders.Tables(0).Rows(0).Item("SaleDate").ToString(), Date).ToString("d/MMM/yyyy")
            End If

            lblCustomerName.Text = dsSaleOrders.Tables(0).Rows(0).Item("CustomerName").ToString()

            ' Channels 1, 2, 3 and 6 show both connection options; any other channel hides them
            ' and unchecks the proof option.
            If mintSOChannelID = 1 Or mintSOChannelID = 2 Or mintSOChannelID = 3 Or mintSOChannelID = 6 Then
                chkConnectionproof.Visible = True
                chkConnectionList.Visible = True
            Else
                chkConnectionproof.Checked = False
                chkConnectionproof.Visible = False
                chkConnectionList.Visible = False
            End If

            ' With no invoice (ID 0 or less) the invoice option is unchecked and disabled.
            If mintInvoiceID <= 0 Then
                chkInvoice.Checked = False
                chkInvoice.Enabled = False
            Else
                chkInvoice.Enabled = True
            End If

            msDespatchIDs = CType(dsSaleOrders.Tables(0).Rows(0).Item("DespatchIDs"), String)
            msInvoiceIDs = CType(dsSaleOrders.Tables(0).Rows(0).Item("InvoiceIDs"), String)

            mintChannelID = CType(dsSaleOrders.Tables(0).Rows(0).Item("ChannelID"), Integer)
            intCustomerTypeID = CType(dsSaleOrders.Tables(0).Rows(0).Item("CustomerTypeID"), Integer)

            Dim dt As DataTable
            Dim dr As DataRow()

            dt = cSession.dsSiteChannels.Tables("tblSiteChannel")

            ' The despatch letter is offered only if this channel's site-channel row has
            ' bPrintDespatchLetter true. For example, a flagged channel that returns no templates
            ' still hides the option, unchecks it and clears the template list.
            If dt.Rows.Count > 0 Then
                dr = dt.Select("ChannelID=" & CStr(mintChannelID))
                If dr.Length > 0 Then
                    If CType(dr(0)("bPrintDespatchLetter"), Boolean) = True Then
                        bDespatchLetterExists = True
                    End If
                End If
            End If


            dsMailTemplate = Common.oWS.MailMergeTemplateSearchForChannelCustomerTypeList(mintChannelID, intCustomerTypeID, 3, cSession.DealerCode)
            If dsMailTemplate.Tables(0).Rows.Count > 0 AndAlso bDespatchLetterExists = True Then
                Dim cboSource As ComboBox

                cboTemplates.Visible = True
                chkDespatchLetter.Visible = True
                cboSource = cboTemplates
                cboSource.DisplayMember = "Name"
                cboSource.ValueMember = "MailMergeTemplateID"

                ' The combo shows each template's Name, and its SelectedValue is the
                ' MailMergeTemplateID.
                cboSource.DataSource = dsMailTemplate.Tables("tblMailMergeTemplateSearchForChannelCustomerTypeList")
            Else
                chkDespatchLetter.Checked = False
                chkDespatchLetter.Visible = False
                cboTemplates.Visible = False
                cboTemplates.DataSource = Nothing
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
