' Prints and emails documents again for an existing sale. An e-topup voucher either goes to a
' Crystal Reports viewer as five report parameters, or is sent line by line to a serial receipt
' printer whose port settings come from the session. Both paths use the logged-in site, the
' company trading name, the sale order reference and the form field mintSODate. Voucher text marks
' line breaks with "%n" and bold runs with HTML-escaped b tags. The email methods find the sale
' order's customer, set credentials on the shared web service before loading that customer, and
' send through cMail.
Imports Calritro.View.Common
Imports Calritro.View.Common.cCommon
Imports Calritro.Reports
Imports System.Data
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar
Imports System.Text.RegularExpressions
Imports Calritro.View.Common.ws
Imports BarTender
Imports CrystalDecisions.Windows.Forms
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports Calritro.View.Commission
Imports Calritro.View.StaffCommission
Imports System.Windows.Forms
Partial Public Class frmSaleReprint
    Inherits frmBase

    Private Sub PrintETopupVoucherPreview(ByVal receiptContent As String, ByVal SaleOrderRef As String)
        Try
            Dim cReport As Object = New crptETopupVoucher
            Dim dsSite As DataSet = cSession.LoggedInSite
            ' Only the first row of tblCompany and tblSite is read, so an empty table throws here
            ' and ends up in the Catch.
            Dim TradingName As String = cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName").ToString
            Dim Address As String = dsSite.Tables("tblSite").Rows(0)("SiteAddress").ToString + ", " + dsSite.Tables("tblSite").Rows(0)("PostCode")
            Dim ReceiptPrinter As String = cSession.ReceiptPrinter
            Dim paramFldsToEmail As ParameterFields

            '... define parameter type variable(already set in the report)
            Dim paramDiscValueToEmail(5) As ParameterDiscreteValue

            '... define parameter values 
            paramDiscValueToEmail(0) = New ParameterDiscreteValue
            paramDiscValueToEmail(1) = New ParameterDiscreteValue
            paramDiscValueToEmail(2) = New ParameterDiscreteValue
            paramDiscValueToEmail(3) = New ParameterDiscreteValue
            paramDiscValueToEmail(4) = New ParameterDiscreteValue

            ' Values are bound to report parameters by position 0 to 4, so this order must match
            ' the parameter order defined in crptETopupVoucher.
            paramDiscValueToEmail(0).Value = TradingName
            cReport.ParameterFields(0).CurrentValues.Add(paramDiscValueToEmail(0))

            paramDiscValueToEmail(1).Value = Address
            cReport.ParameterFields(1).CurrentValues.Add(paramDiscValueToEmail(1))

            paramDiscValueToEmail(2).Value = SaleOrderRef
            cReport.ParameterFields(2).CurrentValues.Add(paramDiscValueToEmail(2))

            ' Four "%n"-separated segments with a dashed second one are joined with HTML breaks.
            ' For example, "A%n-B-%nC%nD" becomes "A</br>-B-</br>C</br>D". Because the groups are
            ' greedy, any extra "%n" stays inside a group and is turned into a space below. Text
            ' that does not match is passed on with its markers unchanged.
            Dim mt As Match = Regex.Match(receiptContent, "(.*)\%n(-.*-)\%n(.*)\%n(-.*)")

            If mt.Success Then 'To complete Bundle Price, Bundle Deposit, Additional order charges and Other manual credits
                receiptContent = mt.Groups(1).Value + "</br>" + mt.Groups(2).Value + "</br>" + mt.Groups(3).Value + "</br>" + mt.Groups(4).Value
                paramDiscValueToEmail(3).Value = Regex.Replace(receiptContent, "\%n", " ")
            Else
                paramDiscValueToEmail(3).Value = receiptContent
            End If
            cReport.ParameterFields(3).CurrentValues.Add(paramDiscValueToEmail(3))

            ' The date is formatted as day, abbreviated month name, four-digit year and 12-hour
            ' time with AM/PM, the same format the serial printout uses.
            paramDiscValueToEmail(4).Value = mintSODate.ToString("dd/MMM/yyyy h:mm tt")
            cReport.ParameterFields(4).CurrentValues.Add(paramDiscValueToEmail(4))

            Dim frmRV As New frmReportViewer
            frmRV.crvReport.ReportSource = cReport
            ' The viewer is modal, so the report is closed and disposed only after the user
            ' dismisses the preview.
            frmRV.ShowDialog()
            frmRV.Dispose()
            cReport.Close()
            cReport.Dispose()

        Catch ex As Exception
            ' The message is shown first, then the exception is rethrown so the caller also sees
            ' the failure.
            mCommon.MsgBox("E-topup voucher printing failed.", vbCritical, "salestar connect")
            Throw ex
        End Try
    End Sub

    Private Sub PrintEtopupVoucherPort(ByVal receiptContent As String, ByVal SaleOrderRef As String)
        Dim dsSite As DataSet
        Dim receiptText As String
        Try
            'Open Port for printing
            dsSite = cSession.LoggedInSite
            ' oPort is a class-level field that SetPortDetails configures, so it must be created
            ' before that call and configured before Open.
            oPort = New SerialPort
            SetPortDetails()
            oPort.Open()

            oPort.WriteLine(ChrW(27) & "R" & ChrW(3)) 'Set international character as Pound

            'Print Title/Address
            oPort.WriteLine(mInvoicePrinting.LineText(cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName").ToString, True, False, 2, 3, 54))
            oPort.WriteLine(mInvoicePrinting.LineText(dsSite.Tables("tblSite").Rows(0)("SiteAddress").ToString + ", " + dsSite.Tables("tblSite").Rows(0)("PostCode"), True, False, 2, 3, 54))
            oPort.WriteLine(mInvoicePrinting.LineText(SaleOrderRef, True, False, 2, 3, 54))
            oPort.WriteLine(mInvoicePrinting.LineText(mintSODate.ToString("dd/MMM/yyyy h:mm tt"), True, False, 2, 3, 54))

            oPort.WriteLine("")
            ' Double markers separate voucher blocks. For example, "X%n%nY" gives the blocks "X"
            ' and "Y", each printed after a blank line.
            Dim arrLines() As String = Regex.Split(receiptContent, "\%n\%n")
            For Each receiptText In arrLines
                oPort.WriteLine(mInvoicePrinting.LineText("", False, False, 0, 1, 56))
                ' This pattern also needs the third segment to end with ';'. For example,
                ' "Code%n-PIN-%nRef;%nEnd%n" gives "Code", "-PIN-", "Ref;" and "End%n", and the
                ' trailing marker is stripped from the fourth group on output.
                Dim mt As Match = Regex.Match(receiptText, "(.*)\%n(-.*-)\%n(.*;)\%n(.*)")
                If mt.Success Then
                    oPort.WriteLine(mInvoicePrinting.LineText(mt.Groups(1).Value, False, False, 0, 1, 56))
                    oPort.WriteLine(mInvoicePrinting.LineText(mt.Groups(2).Value, False, False, 0, 1, 56))
                    ' A bold run is split into the text before, inside and after the tags. The
                    ' three parts are written with Write so they stay on one printed line, with
                    ' only the middle part bold, and WriteLine("") then ends the line.
                    If (mt.Groups(3).Value.Contains("&lt;b&gt;")) Then
                        Dim m As Match = Regex.Match(mt.Groups(3).Value, "(.*)&lt;b&gt;(.*)&lt;/b&gt;(.*)")
                        oPort.Write(mInvoicePrinting.LineText(m.Groups(1).Value.ToString, False, False, 0, 1, 56))
                        oPort.Write(mInvoicePrinting.LineText(m.Groups(2).Value.ToString, True, False, 0, 1, 56))
                        oPort.Write(mInvoicePrinting.LineText(m.Groups(3).Value.ToString, False, False, 0, 1, 56))
                        oPort.WriteLine("")
                    Else
                        oPort.WriteLine(mInvoicePrinting.LineText(mt.Groups(3).Value, False, False, 0, 1, 56))
                    End If
                    oPort.WriteLine(mInvoicePrinting.LineText(mt.Groups(4).Value.Replace("%n", ""), False, False, 0, 1, 56))
                Else
                    ' A block that does not fit the four-part layout is printed as a single line,
                    ' with its markers replaced by spaces.
                    receiptText = Regex.Replace(receiptText, "\%n", " ")
                    If (receiptText.Contains("&lt;b&gt;")) Then
                        Dim m As Match = Regex.Match(receiptText, "(.*)&lt;b&gt;(.*)&lt;/b&gt;(.*)")
                        oPort.Write(mInvoicePrinting.LineText(m.Groups(1).Value.ToString, False, False, 0, 1, 56))
                        oPort.Write(mInvoicePrinting.LineText(m.Groups(2).Value.ToString, True, False, 0, 1, 56))
                        oPort.Write(mInvoicePrinting.LineText(m.Groups(3).Value.ToString, False, False, 0, 1, 56))
                        oPort.WriteLine("")
                    Else
                        oPort.WriteLine(mInvoicePrinting.LineText(receiptText, False, False, 0, 1, 56))
                    End If
                End If
            Next

            'Cut the paper
            mInvoicePrinting.PartialCut(oPort, 1)

        Catch ex As Exception
            mCommon.MsgBox("E-topup voucher printing failed.", vbCritical, "salestar connect")
            Throw ex
        Finally
            ' Finally disposes the port on both success and failure, which releases the COM port
            ' for the next print.
            oPort.Dispose()
        End Try
    End Sub
#Region "Serial Port"
    ''' <summary>
    ''' Configures 8 data bits, one stop bit and no parity on oPort, taking the port name and baud
    ''' rate from the session. It must run after oPort is created and before it is opened.
    ''' </summary>
    Private Sub SetPortDetails()
        Try
            oPort.PortName = cSession.ComPort  'Com port is read from Settings
            oPort.DataBits = 8 'Data bits is fixed at 8
            oPort.BaudRate = cSession.BaudRate 'Baud rate is read from Settings
            oPort.StopBits = StopBits.One 'Stop bits is fixed at 1
            oPort.Parity = Parity.None 'Parity is fixed as None
            ' Both buffers are sized at 4000 bytes.
            oPort.WriteBufferSize = 4000
            oPort.ReadBufferSize = 4000
            ' Null bytes received from the device are kept rather than dropped.
            oPort.DiscardNull = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    Private Sub chkDespatchLetter_CheckedChanged(sender As Object, e As EventArgs) Handles chkDespatchLetter.CheckedChanged

    End Sub
    ''' <summary>
    ''' Emails a receipt PDF, named RECIEPT.pdf in the application folder, to the address in
    ''' txtEmail. CustID stays 0 when the sale order's CustomerID is DBNull, and in that case
    ''' nothing is sent.
    ''' </summary>
    Private Sub EmailReciept(ByVal SaleOrderID As Integer, ByVal InvoiceID As Integer, ByVal DSInvoice As DataSet)
        Dim strAttachmentPath As String = Application.StartupPath.ToString() & "\" & "RECIEPT.pdf"
        Dim dsInvoice1 As DataSet
        Dim CustID As Integer
        Dim dsSaleOrder = Common.oWS.SaleOrderList(SaleOrderID, cSession.DealerCode)
        If Not (DBNull.Value.Equals(dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID"))) Then
            CustID = CInt(dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID"))
        End If
        If (CustID > 0) Then
            Dim dsCustomer As DataSet
            Dim oCred As New cSalestarAuthentication
            oCred.UserName = cSession.UserName
            oCred.Password = cSession.Password
            ' Credentials are stored on the shared Common.oWS object, so they must be set before
            ' CustomerListAll and remain set for later calls.
            Common.oWS.cSalestarAuthenticationValue = oCred
            dsCustomer = Common.oWS.CustomerListAll(CustID, cSession.DealerCode)
            Dim oMail As New cMail
            'Use the invoice passed in, otherwise load it, so the data has a tblInvoice table
            If DSInvoice Is Nothing Then
                dsInvoice1 = Common.oWS.InvoicePrinting(InvoiceID, cSession.DealerCode)
            Else
                dsInvoice1 = DSInvoice
            End If
            ' A copy is added because a DataTable can belong to only one DataSet, and adding the
            ' original table would throw.
            dsCustomer.Tables.Add(dsInvoice1.Tables("tblInvoice").Copy())
            oMail.Send(cMail.enumMailType.Reciept, dsCustomer, False, strAttachmentPath, txtEmail.Text, Nothing, "", Nothing, "", True, False, "", False)
        End If
    End Sub
    ''' <summary>
    ''' Emails the invoice PDF. The attachment path depends on bUseModernAuth, and the invoice is
    ''' always reloaded from the web service by InvoiceID.
    ''' </summary>
    Private Sub EmailInvoice(ByVal SaleOrderID As Integer, ByVal InvoiceID As Integer)
        Dim strAttachmentPath As String

        If bUseModernAuth = True Then
            strAttachmentPath = ModernAuthAttachmentPath
        Else
            strAttachmentPath = Application.StartupPath.ToString() & "\" & "INVOICE.pdf"
        End If

        Dim dsInvoice As DataSet
        Dim CustID As Integer
        ' Only the first tblSaleOrder row is read, so an empty result throws before anything is
        ' sent.
        Dim dsSaleOrder = Common.oWS.SaleOrderDataList(SaleOrderID, cSession.DealerCode)

        If Not (DBNull.Value.Equals(dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID"))) Then
            CustID = CInt(dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID"))
        End If

        If (CustID > 0) Then
            Dim dsCustomer As DataSet
            Dim oCred As New cSalestarAuthentication
            oCred.UserName = cSession.UserName
            oCred.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = oCred
            dsCustomer = Common.oWS.CustomerListAll(CustID, cSession.DealerCode)
            Dim oMail As New cMail
            dsInvoice = Common.oWS.InvoicePrinting(InvoiceID, cSession.DealerCode)
            dsCustomer.Tables.Add(dsInvoice.Tables("tblInvoice").Copy())
            ' CustomerID and IsInvoiceEmail are set on cMail before Send so the send can use them.
            oMail.CustomerID = CustID
            oMail.IsInvoiceEmail = True
            oMail.Send(cMail.enumMailType.Invoice, dsCustomer, False, strAttachmentPath, txtEmail.Text, Nothing, "", Nothing, "", True, False, "", False)
        End If
    End Sub
    ''' <summary>
    ''' Emails the files returned by mCommon.ConnectionAgreementFiles as an attachment array, passed
    ''' as the sixth Send argument with an empty single-attachment path. Unlike the other email
    ''' methods, no invoice table is added to the customer data.
    ''' </summary>
    Private Sub EmailContractAgreement(ByVal SaleOrderID As Integer)
        Dim strAttachmentPaths() As String = mCommon.ConnectionAgreementFiles()
        Dim CustID As Integer
        Dim dsSaleOrder = Common.oWS.SaleOrderDataList(SaleOrderID, cSession.DealerCode)

        If Not (DBNull.Value.Equals(dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID"))) Then
            CustID = CInt(dsSaleOrder.Tables("tblSaleOrder").Rows(0)("CustomerID"))
        End If

        If (CustID > 0) Then
            Dim dsCustomer As DataSet
            Dim oCred As New cSalestarAuthentication
            oCred.UserName = cSession.UserName
            oCred.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = oCred
            dsCustomer = Common.oWS.CustomerListAll(CustID, cSession.DealerCode)
            Dim oMail As New cMail
            oMail.Send(cMail.enumMailType.ContractAgreement, dsCustomer, False, "", txtEmail.Text, strAttachmentPaths, "", Nothing, "", True, False, "", False)
        End If
    End Sub
End Class
