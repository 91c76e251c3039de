' Sends one document by SMTP. Send and SendEmail settle the recipient, the subject, the body and
' the files, then pass them to SendMail. SendMail reads the server settings from the first row of
' the first table of cSession.CompanyData and delivers a single MailMessage. When no address is
' given, GetMailTo looks for one in the document's DataSet, and GetReference adds the document's
' number to the default subject. CustomerID and IsInvoiceEmail must be set before Send if they are
' to narrow the address search or the reference search.
Option Compare Text

Imports System.Net.Mail

''' <summary>
''' Sends the program's documents by e-mail (invoices, credit notes, receipts, statements,
''' remittances, self bills, purchase orders, despatch notices) through the company's outgoing
''' mail server (tblCompany: OutgoingServer, Port, bSSL, EmailSender, PassWord, Domain), as the
''' marketing and insurance screens do. The recipient is the address given, else the one the
''' document's data names: the customer's SendAddress (or Email), or for a purchase order the
''' order's supplier's PurchaseOrderEmail.
''' </summary>
Public Class cMail

    ''' <summary>
    ''' GetSubject gives several members one subject. Seven members have no case there and fall to
    ''' "Invoice": EmailToCustomerOnPostingInvoice, Invoice, NewInvoiceBySMTP, Sale_Invoice,
    ''' SaleInvoice, salesInvoice and SendInvoice. Only the three purchase order members send
    ''' GetMailTo to the supplier's address.
    ''' </summary>
    Public Enum enumMailType
        AccountStatement
        ContractAgreement
        DespatchDetails
        DistributionDespatchDetails
        EmailToCustomerOnPostingInvoice
        enumDespatchCollectionPendingMail_DespatchTable
        enumDespatchCollectionPendingMail_SaleOrderTable
        eMailRemittenceList
        GlobalPurchaseOrderMail
        Invoice
        NetworkEnquiry
        NewCreditNoteBySMTP
        NewInvoiceBySMTP
        PurchaseOrder
        PurchaseOrderWelsano
        Reciept
        Remittance
        Sale_Credit_Note
        Sale_Invoice
        SaleInvoice
        salesInvoice
        SelfBill
        SelfBilledPricelistExport
        SendInvoice
        StockReleaseNote
    End Enum

    ''' <summary>
    ''' Zero or below turns off GetMailTo's customer filter, so the first address found in any row
    ''' is used.
    ''' </summary>
    Private miCustomerID As Integer
    ''' <summary>
    ''' When True, GetReference stops looking in tblDespatch, so only an invoice or sale order
    ''' number can reach the subject.
    ''' </summary>
    Private mbIsInvoiceEmail As Boolean

    ''' <summary>The customer the mail goes to, where the data holds several.</summary>
    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal value As Integer)
            miCustomerID = value
        End Set
    End Property

    ''' <summary>The mail carries an invoice (its subject then names it).</summary>
    Public Property IsInvoiceEmail() As Boolean
        Get
            Return mbIsInvoiceEmail
        End Get
        Set(ByVal value As Boolean)
            mbIsInvoiceEmail = value
        End Set
    End Property

    ''' <summary>
    ''' Sends a document of the given type. sAttachment and sAttachments are the files attached
    ''' (missing or empty paths are passed over); sSubject and sMessage, when empty, become the
    ''' type's own subject and a line naming it. Returns True once the server took the mail;
    ''' with bShowMessage the user is told the outcome.
    ''' </summary>
    Public Function Send(ByVal MailType As enumMailType, ByVal dsData As DataSet, ByVal bShowMessage As Boolean, _
                         Optional ByVal sAttachment As String = "", Optional ByVal sMailTo As String = "", _
                         Optional ByVal sAttachments() As String = Nothing, Optional ByVal sSubject As String = "", _
                         Optional ByVal sCC() As String = Nothing, Optional ByVal sMessage As String = "", _
                         Optional ByVal bHighPriority As Boolean = False, Optional ByVal bHtmlBody As Boolean = False, _
                         Optional ByVal sBCC As String = "", Optional ByVal IsCustomizable As Boolean = False) As Boolean
        ' If(sMailTo, "") stops Trim from failing on Nothing. An address given here always wins
        ' over the one in the data.
        Dim sTo As String = If(sMailTo, "").Trim()
        If sTo = "" Then sTo = GetMailTo(MailType, dsData)

        Dim lstFiles As New List(Of String)
        ' Only the single attachment is checked here; entries of sAttachments go in unchecked, and
        ' SendMail later skips any path that is empty or whose file does not exist.
        If Not String.IsNullOrEmpty(sAttachment) Then lstFiles.Add(sAttachment)
        If sAttachments IsNot Nothing Then lstFiles.AddRange(sAttachments)

        Dim sCCList As String = ""
        If sCC IsNot Nothing Then sCCList = String.Join(",", sCC.Where(Function(s) Not String.IsNullOrEmpty(s) AndAlso s.Trim() <> "").ToArray())

        ' For PurchaseOrder, with no tblInvoice and a tblSaleOrder whose first SaleOrderID is
        ' 1234, the subject becomes "Purchase Order 1234". With no reference the trailing space is
        ' trimmed away.
        If String.IsNullOrEmpty(sSubject) OrElse sSubject.Trim() = "" Then sSubject = (GetSubject(MailType) & " " & GetReference(dsData)).Trim()
        ' The default body is built after the subject, so it names the final subject, whether that
        ' came from the caller or from the default.
        If String.IsNullOrEmpty(sMessage) OrElse sMessage.Trim() = "" Then sMessage = TranslateText("Please find attached", "") & " " & sSubject & "."

        ' A BCC of Nothing becomes "" so that SendMail's Trim does not fail.
        Return SendMail(sTo, sCCList, If(sBCC, ""), sSubject, sMessage, lstFiles, bHighPriority, bHtmlBody, bShowMessage)
    End Function

    ''' <summary>
    ''' Sends one file to the address given (a purchase order's copy to another supplier).
    ''' </summary>
    Public Function SendEmail(ByVal sMailTo As String, ByVal sCC As String, ByVal sBCC As String, ByVal sAttachment As String, _
                              ByVal bShowMessage As Boolean, ByVal MailType As enumMailType) As Boolean
        ' SendEmail never looks at document data. Its subject carries no reference, it is never
        ' high priority or HTML, and an empty address makes SendMail refuse to send.
        Dim lstFiles As New List(Of String)
        If Not String.IsNullOrEmpty(sAttachment) Then lstFiles.Add(sAttachment)
        Dim sSubject As String = GetSubject(MailType)
        Return SendMail(If(sMailTo, "").Trim(), If(sCC, ""), If(sBCC, ""), sSubject, TranslateText("Please find attached", "") & " " & sSubject & ".", lstFiles, False, False, bShowMessage)
    End Function

    ''' <summary>
    ''' The address that the document's data names for this type of mail.
    ''' </summary>
    Private Function GetMailTo(ByVal MailType As enumMailType, ByVal dsData As DataSet) As String
        ' An empty result makes SendMail stop with "Address to Send is not provided."
        If dsData Is Nothing Then Return ""
        Select Case MailType
            Case enumMailType.PurchaseOrder, enumMailType.GlobalPurchaseOrderMail, enumMailType.PurchaseOrderWelsano
                Dim tblSupplier As DataTable = dsData.Tables("tblSupplier")
                If tblSupplier IsNot Nothing AndAlso tblSupplier.Columns.Contains("PurchaseOrderEmail") Then
                    ' The first other table whose first row holds a SupplierID decides the
                    ' supplier, so the order of the tables matters. When no supplier row matches,
                    ' the search goes on to the customer columns below.
                    For Each tbl As DataTable In dsData.Tables
                        If tbl IsNot tblSupplier AndAlso tbl.Columns.Contains("SupplierID") AndAlso tbl.Rows.Count > 0 AndAlso Not IsDBNull(tbl.Rows(0)("SupplierID")) Then
                            Dim drSupplier() As DataRow = tblSupplier.Select("SupplierID = " & CInt(tbl.Rows(0)("SupplierID")))
                            ' The first matching supplier's PurchaseOrderEmail is returned as it
                            ' stands. An empty value therefore gives "" and the customer columns
                            ' are not tried.
                            If drSupplier.Length > 0 Then Return (drSupplier(0)("PurchaseOrderEmail") & "").Trim()
                        End If
                    Next
                End If
        End Select
        ' Every table is searched for SendAddress before any table is searched for Email, so a
        ' SendAddress anywhere wins over an Email in an earlier table.
        For Each sColumn As String In New String() {"SendAddress", "Email"}
            For Each tbl As DataTable In dsData.Tables
                If Not tbl.Columns.Contains(sColumn) Then Continue For
                For Each dr As DataRow In tbl.Rows
                    ' The row's CustomerID is compared as text with miCustomerID. With CustomerID
                    ' 42, a row holding 42 is kept and one holding 7 is skipped. Rows of tables
                    ' that have no CustomerID column are never filtered out.
                    If miCustomerID > 0 AndAlso tbl.Columns.Contains("CustomerID") AndAlso Not (dr("CustomerID") & "").Equals(miCustomerID.ToString()) Then Continue For
                    Dim sAddress As String = (dr(sColumn) & "").Trim()
                    If sAddress <> "" Then Return sAddress
                Next
            Next
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The number the document goes by: the invoice's, else the sale order's.
    ''' </summary>
    Private Function GetReference(ByVal dsData As DataSet) As String
        If dsData Is Nothing Then Return ""
        ' The invoice is always tried first, then the sale order, then the despatch (the despatch
        ' only when mbIsInvoiceEmail is False). Only the first row of each table counts.
        For Each sTable As String In If(mbIsInvoiceEmail, New String() {"tblInvoice", "tblSaleOrder"}, New String() {"tblInvoice", "tblSaleOrder", "tblDespatch"})
            Dim tbl As DataTable = dsData.Tables(sTable)
            ' The column name is the table name with its first three characters removed, plus
            ' "ID". For example, "tblInvoice" gives "InvoiceID", "tblSaleOrder" gives
            ' "SaleOrderID" and "tblDespatch" gives "DespatchID".
            Dim sColumn As String = sTable.Substring(3) & "ID"
            If tbl IsNot Nothing AndAlso tbl.Columns.Contains(sColumn) AndAlso tbl.Rows.Count > 0 AndAlso Not IsDBNull(tbl.Rows(0)(sColumn)) Then Return tbl.Rows(0)(sColumn).ToString()
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Maps a mail type to the translated subject text that Send and SendEmail use. Any member
    ''' without its own case gets "Invoice".
    ''' </summary>
    Private Function GetSubject(ByVal MailType As enumMailType) As String
        Select Case MailType
            Case enumMailType.AccountStatement : Return TranslateText("Account Statement", "")
            Case enumMailType.ContractAgreement : Return TranslateText("Contract Agreement", "")
            Case enumMailType.DespatchDetails, enumMailType.DistributionDespatchDetails : Return TranslateText("Despatch Details", "")
            Case enumMailType.enumDespatchCollectionPendingMail_DespatchTable, enumMailType.enumDespatchCollectionPendingMail_SaleOrderTable : Return TranslateText("Your order is ready for collection", "")
            Case enumMailType.eMailRemittenceList, enumMailType.Remittance : Return TranslateText("Remittance Advice", "")
            Case enumMailType.GlobalPurchaseOrderMail, enumMailType.PurchaseOrder, enumMailType.PurchaseOrderWelsano : Return TranslateText("Purchase Order", "")
            Case enumMailType.NetworkEnquiry : Return TranslateText("Commission Enquiry", "")
            Case enumMailType.NewCreditNoteBySMTP, enumMailType.Sale_Credit_Note : Return TranslateText("Credit Note", "")
            Case enumMailType.Reciept : Return TranslateText("Receipt", "")
            Case enumMailType.SelfBill : Return TranslateText("Self Bill", "")
            Case enumMailType.SelfBilledPricelistExport : Return TranslateText("Self Bill Price List", "")
            Case enumMailType.StockReleaseNote : Return TranslateText("Stock Release Note", "")
            Case Else : Return TranslateText("Invoice", "")
        End Select
    End Function

    ''' <summary>
    ''' Sends through the company's outgoing server; without a server, a sender or a recipient
    ''' nothing is sent and False comes back.
    ''' </summary>
    Private Function SendMail(ByVal sTo As String, ByVal sCC As String, ByVal sBCC As String, ByVal sSubject As String, ByVal sBody As String, _
                              ByVal lstFiles As List(Of String), ByVal bHighPriority As Boolean, ByVal bHtmlBody As Boolean, ByVal bShowMessage As Boolean) As Boolean
        Dim sError As String = ""
        Dim drCompany As DataRow = Nothing
        ' drCompany stays Nothing when the company data is missing or empty. CompanyValue then
        ' returns "" for every setting, and the server check below fails.
        If cSession.CompanyData IsNot Nothing AndAlso cSession.CompanyData.Tables.Count > 0 AndAlso cSession.CompanyData.Tables(0).Rows.Count > 0 Then drCompany = cSession.CompanyData.Tables(0).Rows(0)
        Dim sServer As String = CompanyValue(drCompany, "OutgoingServer")
        Dim sSender As String = CompanyValue(drCompany, "EmailSender")
        ' The checks run in a fixed order (server, then sender, then recipient), and only the
        ' first missing item is reported.
        If sServer = "" Then
            sError = "Outgoing mail server is not provided."
        ElseIf sSender = "" Then
            sError = "E-Mail sender is not Provided."
        ElseIf sTo = "" Then
            sError = "Address to Send is not provided."
        End If
        If sError = "" Then
            Try
                Dim iPort As Integer = 0
                ' A blank or non-numeric Port leaves iPort at 0, so the client is built with its
                ' default port.
                Integer.TryParse(CompanyValue(drCompany, "Port"), iPort)
                Using oClient As SmtpClient = If(iPort = 0, New SmtpClient(sServer), New SmtpClient(sServer, iPort))
                    ' The sender address is also the user name for the server's login.
                    Dim oCredential As New System.Net.NetworkCredential(sSender, CompanyValue(drCompany, "PassWord"))
                    If CompanyValue(drCompany, "Domain") <> "" Then oCredential.Domain = CompanyValue(drCompany, "Domain")
                    oClient.Credentials = oCredential
                    ' bSSL is compared as text. A Boolean column turned to text gives "True" or
                    ' "False", and under Option Compare Text "true" matches as well.
                    oClient.EnableSsl = (CompanyValue(drCompany, "bSSL") = "True")
                    Using oMessage As New MailMessage()
                        oMessage.From = New MailAddress(sSender)
                        oMessage.To.Add(sTo.Replace(";", ","))
                        If sCC.Trim() <> "" Then oMessage.CC.Add(sCC.Replace(";", ","))
                        If sBCC.Trim() <> "" Then oMessage.Bcc.Add(sBCC.Replace(";", ","))
                        oMessage.Subject = sSubject
                        oMessage.Body = sBody
                        oMessage.IsBodyHtml = bHtmlBody
                        If bHighPriority Then oMessage.Priority = MailPriority.High
                        For Each sFile As String In lstFiles
                            If Not String.IsNullOrEmpty(sFile) AndAlso IO.File.Exists(sFile) Then oMessage.Attachments.Add(New Attachment(sFile))
                        Next
                        oClient.Send(oMessage)
                    End Using
                End Using
            Catch ex As Exception
                ' Any failure becomes the error text and so the False result, including a badly
                ' formed address, a refused login or an unreadable attachment. The Using blocks
                ' still dispose of the message and the client.
                sError = ex.Message
            End Try
        End If
        If bShowMessage Then
            If sError = "" Then
                MessageBox.Show(TranslateText("Your e-mail has been successfully sent!", ""), cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The error text is passed through TranslateText before it is shown.
                MessageBox.Show(TranslateText(sError, ""), cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        ' True only when every check passed and Send raised no exception.
        Return sError = ""
    End Function

    ''' <summary>
    ''' Returns "" for a missing row, a missing column or a DBNull value, because &amp; "" turns
    ''' DBNull into an empty string. Values are trimmed.
    ''' </summary>
    Private Shared Function CompanyValue(ByVal drCompany As DataRow, ByVal sColumn As String) As String
        If drCompany Is Nothing OrElse Not drCompany.Table.Columns.Contains(sColumn) Then Return ""
        Return (drCompany(sColumn) & "").Trim()
    End Function
End Class
