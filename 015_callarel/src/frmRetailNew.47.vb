' Removes a sale connection and all rows tied to it from the form's in-memory tables, and prints
' E-top-up vouchers either through a Crystal report or straight to a serial receipt printer.
' DeleteConnection walks connection, insurance, credit check, proof, component, sale order item
' and detail rows, cancels remote network sales on the way, then recalculates totals. Both print
' methods read the same receipt text, where "%n" marks breaks and bold tags arrive HTML-escaped.
' The serial path assigns the shared oPort field, configures it with SetPortDetails before opening
' and disposes it when done. Option Compare Text makes the string <> tests case-insensitive.
Option Compare Text

#Region "Import"
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cConstants
Imports calritro.cardtransaction
Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Management
#End Region

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Variables"

#If False Then ' repeat of a member built from its fuller copy in another piece
    ''' <summary>
    ''' Kept out of compilation by the #If False block, so this declaration adds nothing to the
    ''' class.
    ''' </summary>
    Public Property NetworkExistingNumbers As Dictionary(Of Integer, String)
#End If

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Returns True when every step completes; any exception resets the cursor and returns False,
    ''' leaving rows already marked deleted in that state since nothing is rolled back.
    ''' </summary>
    Public Function DeleteConnection(ByVal iConnectionID As Integer) As Boolean
        Try
            Dim iCreditCheckID As Integer = 0
            Dim drConnection As DataRow()
            drConnection = dtConnection.Select("ConnectionID=" & iConnectionID)
            If drConnection IsNot Nothing AndAlso drConnection.Length > 0 Then
                ' The credit check ID is read before the connection row is deleted, because a
                ' deleted DataRow's current values can no longer be read; 0 means no credit check
                ' is linked.
                If Not IsDBNull(drConnection(0)("CreditCheckID")) AndAlso drConnection(0)("CreditCheckID") <> 0 Then
                    iCreditCheckID = drConnection(0)("CreditCheckID")
                End If
            End If
            'end of finding credit ID
            If drConnection.Length > 0 Then
                drConnection(0).Delete() 'delete connection
            End If

            Dim drInsuranceRows() As DataRow = dtInsurance.Select("ConnectionID=" & iConnectionID)
            Dim drInsurance As DataRow
            'delete insurance
            For i As Integer = 0 To drInsuranceRows.Length - 1
                drInsurance = drInsuranceRows(i)
                drInsurance.Delete()
            Next

            'find credit check
            Dim drCreditCheckRows() As DataRow = dtCreditCheck.Select("CreditCheckID=" & iCreditCheckID)
            If drCreditCheckRows.Length <> 0 Then
                Dim drCreditCheck As DataRow = drCreditCheckRows(0)

                ' Non-prepay credit checks are cleared only when dtProduct holds a row with
                ' ProductTypeID 14; otherwise their rows stay untouched.
                If Not drCreditCheck("isPrePay") Then
                    Dim drProductTypeRows As DataRow() = dtProduct.Select("ProductTypeID=14")
                    If drProductTypeRows.Length > 0 Then
                        'delete every row
                        Dim drNWSaleIDRows As DataRow() = dtCreditCheck.Select("CreditCheckID=" & iCreditCheckID)
                        Dim drNWSaleID As DataRow
                        For k As Integer = 0 To drNWSaleIDRows.Length - 1
                            drNWSaleID = drNWSaleIDRows(k)
                            ' IIf turns a DBNull NetworkSaleID into "" so the <> test cannot fail
                            ' on DBNull; manual rows and rows without a sale ID are only deleted
                            ' locally, the rest are first cancelled remotely with the credentials
                            ' stored on the row.
                            If drNWSaleID("isManual") = False And IIf(IsDBNull(drNWSaleID("NetworkSaleID")), "", drNWSaleID("NetworkSaleID")) <> "" Then
                                Dim sNetworkSaleID As String = drNWSaleID("NetworkSaleID")
                                Dim UID As String = drNWSaleID("UID")
                                Dim strPass As String = drNWSaleID("Pass")
                                Dim strURL As String = drNWSaleID("url")
                                ' If Cancle3Sale throws, the Catch block restores the arrow cursor
                                ' and the row is not deleted.
                                Me.Cursor = Cursors.WaitCursor
                                Cancle3Sale(3, sNetworkSaleID, UID, strPass, strURL)
                                Me.Cursor = Cursors.Arrow
                                drNWSaleID.Delete()
                            Else
                                drNWSaleID.Delete()
                            End If
                        Next
                        ' Runs after all matching credit check rows are gone, passing the type-14
                        ' product rows found above.
                        AddDepositItem(drProductTypeRows)
                    End If
                Else
                    ' Prepay branch: unlike the other branch, isManual is not checked, so every
                    ' row carrying a NetworkSaleID is cancelled remotely before deletion.
                    Dim drNWSaleIDRows As DataRow() = dtCreditCheck.Select("CreditCheckID=" & iCreditCheckID)
                    Dim drNWSaleID As DataRow
                    For k As Integer = 0 To drNWSaleIDRows.Length - 1
                        drNWSaleID = drNWSaleIDRows(k)
                        If IIf(IsDBNull(drNWSaleID("NetworkSaleID")), "", drNWSaleID("NetworkSaleID")) <> "" Then
                            'cancel E-top up sale
                            Dim sNetworkSaleID As String = drNWSaleID("NetworkSaleID")
                            Dim sUID As String = drNWSaleID("UID")
                            Dim strPass As String = drNWSaleID("Pass")
                            Dim strURL As String = drNWSaleID("url")
                            Me.Cursor = Cursors.WaitCursor
                            Cancle3Sale(3, sNetworkSaleID, sUID, strPass, strURL)
                            drNWSaleID.Delete()
                            Me.Cursor = Cursors.Arrow
                        Else
                            drNWSaleID.Delete()
                        End If
                    Next
                End If
            End If


            'delete proof of connection
            Dim drProofConnectionRows() As DataRow = dtProofConnection.Select("ConnectionID=" & iConnectionID)
            Dim drProofConnection As DataRow
            For p As Integer = 0 To drProofConnectionRows.Length - 1
                drProofConnection = drProofConnectionRows(p)
                drProofConnection.Delete()
            Next
            ' Each component gives back its trackable item line and one unit of its sale order
            ' detail line.
            Dim dConnectionComponentRows As DataRow() = dtConnectionComponent.Select("ConnectionID=" & iConnectionID)
            Dim dConnectionComponent As DataRow
            For y As Integer = 0 To dConnectionComponentRows.Length - 1
                dConnectionComponent = dConnectionComponentRows(y)
                If Not IsDBNull(dConnectionComponent("TrackableItemID")) Then
                    ' drConnection is reused here for sale order item rows; when one is found,
                    ' UpdateInventory is called with 1 for the component's product and trackable
                    ' item.
                    drConnection = dtSaleOrderItem.Select("TrackableItemID=" & dConnectionComponent("TrackableItemID"))
                    If drConnection.Length > 0 Then
                        drConnection(0).Delete()
                        UpdateInventory(dConnectionComponent("ProductID"), dConnectionComponent("TrackableItemID"), 1)
                    End If
                End If
                'find items in solist with 'barcode' on connection component and remove 1 from quantity
                drConnection = dtSaleOrderDetail.Select("SaleOrderDetailID=" & dConnectionComponent("SaleOrderDetailID"))
                If drConnection.Length > 0 Then
                    ' Lines above one unit lose one and have Total recomputed; a single remaining
                    ' unit deletes the whole line.
                    If drConnection(0)("Quantity") > 1 Then
                        drConnection(0)("Quantity") -= 1

                        ' Price, discount and restocking fee are rounded to 2 places away from
                        ' zero, tax is added unrounded, and the result is multiplied by the new
                        ' quantity: price 10.005 becomes 10.01, so with discount 1, fee 0, tax 1.5
                        ' and quantity 3 going to 2, Total is (10.01 - 1 - 0 + 1.5) * 2 = 21.02.
                        drConnection(0)("Total") = (Math.Round(drConnection(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drConnection(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(drConnection(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drConnection(0)("TotalTax")) * drConnection(0)("Quantity")
                    Else
                        drConnection(0).Delete()
                    End If
                End If
                dConnectionComponent.Delete()
            Next

            ' Drops the connection's entry from the dictionary keyed by connection ID, if present.
            If Not NetworkExistingNumbers Is Nothing AndAlso NetworkExistingNumbers.Count > 0 Then
                If NetworkExistingNumbers.ContainsKey(iConnectionID) Then
                    NetworkExistingNumbers.Remove(iConnectionID)
                End If
            End If


            ' Totals, GP and average cost are refreshed only after every related row has been
            ' removed, so they reflect the reduced order.
            CalculateTotal()
            CalculateGP()

            InitializeAverageCost()

            ' Both branches disable the edit quantity box and apply buttons; only an empty order
            ' view also calls ChangeButtonState with all False.
            If dvSOD.Count > 0 Then
                txtEditQty.Enabled = False
                btnApplyPrice.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyAvgCost.Enabled = False
            Else
                txtEditQty.Enabled = False
                btnApplyPrice.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyAvgCost.Enabled = False
                ChangeButtonState(False, False, False, False)
            End If

            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fills the report's five parameters by position: trading name, site address with postcode,
    ''' sale order reference, formatted receipt text, and print time. The report is held as Object,
    ''' so its members are bound late. A failure shows a message and is rethrown to the caller.
    ''' </summary>
    Public Sub PrintETopupVoucher(ByVal receiptContent As String, ByVal SaleOrderRef As String)
        Try
            Dim dsSite As DataSet = LoggedInSite
            Dim rpt As Object = New Calritro.Reports.crptETopupVoucher
            Dim sPrinter As String = ReceiptPrinter
            'set parameters
            Dim pdParameters(4) As CrystalDecisions.Shared.ParameterDiscreteValue
            pdParameters(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            pdParameters(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            pdParameters(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            pdParameters(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            pdParameters(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            pdParameters(0).Value = CompanyData.Tables("tblCompany").Rows(0)("TradingName").ToString()
            rpt.ParameterFields(0).CurrentValues.Add(pdParameters(0))
            pdParameters(1).Value = dsSite.Tables("tblSite").Rows(0)("SiteAddress") + ", " + dsSite.Tables("tblSite").Rows(0)("PostCode")
            rpt.ParameterFields(1).CurrentValues.Add(pdParameters(1))

            pdParameters(2).Value = SaleOrderRef
            rpt.ParameterFields(2).CurrentValues.Add(pdParameters(2))
            ' Each "%n%n" becomes two HTML breaks and escaped angle brackets are restored, so
            ' markup in the content reaches the report as real tags.
            receiptContent = Regex.Replace(receiptContent, "\%n\%n", "</br> </br>").Replace("&lt;", "<").Replace("&gt;", ">")
            ' Applied after the double breaks are replaced; "A%n-B-%nC%n-D" matches as groups A,
            ' -B-, C and -D, giving "A</br>-B-</br>C</br>-D" with any leftover %n turned into
            ' spaces. Unmatched text keeps its single %n markers.
            Dim mtch As Match = Regex.Match(receiptContent, "(.*)\%n(-.*-)\%n(.*)\%n(-.*)")
            If mtch.Success Then
                receiptContent = mtch.Groups(1).Value & "</br>" & mtch.Groups(2).Value & "</br>" & mtch.Groups(3).Value & "</br>" & mtch.Groups(4).Value
                pdParameters(3).Value = Regex.Replace(receiptContent, "\%n", " ")
            Else
                pdParameters(3).Value = receiptContent
            End If
            rpt.ParameterFields(3).CurrentValues.Add(pdParameters(3))

            ' Day, abbreviated month name, year and 12-hour time with AM/PM, as also used on the
            ' serial voucher.
            pdParameters(4).Value = Date.Now.ToString("dd/MMM/yyyy h:mm tt")
            rpt.ParameterFields(4).CurrentValues.Add(pdParameters(4))

            rpt.PrintOptions.PrinterName = sPrinter
            Dim numberOfVoucher As Integer
            ' Copy count comes from the text box: "abc", "0" or "-2" give 1 copy, "3" gives 3.
            If Not (IsNumeric(txtNoOfETopupVoucher.Text)) OrElse Int32.Parse(txtNoOfETopupVoucher.Text) <= 0 Then
                numberOfVoucher = 1
            Else
                numberOfVoucher = Int32.Parse(txtNoOfETopupVoucher.Text)
            End If
            ' Collated printing with page range 0 to 0, which Crystal Reports takes as all pages.
            rpt.PrintToPrinter(numberOfVoucher, True, 0, 0)
        Catch ex As Exception
            MsgBox("E-topup voucher printing failed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same voucher as plain lines to a serial printer, first the header lines, then the
    ''' content blocks, then a cut. Errors show the same message and are rethrown, while Finally
    ''' still disposes the port.
    ''' </summary>
    Public Sub PrintEtopupVoucherPort(ByVal receiptContent As String, ByVal SaleOrderRef As String)
        Try

            Dim dsSite As DataSet = LoggedInSite
            ' SetPortDetails must run before Open, as it sets the port name, speed and framing on
            ' this new instance.
            oPort = New SerialPort
            'set the serial connection
            SetPortDetails()
            oPort.Open()
            'initialize the printer
            oPort.WriteLine(Chr(27) & "R" & Chr(3))

            ' Header lines use LineText with (True, False, 2, 3, 54); body lines below use (False,
            ' False, 0, 1, 56), and bold text inside them flips only the first flag to True.
            oPort.WriteLine(LineText(CompanyData.Tables("tblCompany").Rows(0)("TradingName").ToString(), True, False, 2, 3, 54))
            oPort.WriteLine(LineText(dsSite.Tables("tblSite").Rows(0)("SiteAddress") + ", " + dsSite.Tables("tblSite").Rows(0)("PostCode"), True, False, 2, 3, 54))
            oPort.WriteLine(LineText(SaleOrderRef, True, False, 2, 3, 54))
            oPort.WriteLine(LineText(Date.Now.ToString("dd/MMM/yyyy h:mm tt"), True, False, 2, 3, 54))
            oPort.WriteLine("")
            ' Each block split on "%n%n" is preceded by an empty body line.
            Dim lines() As String = Regex.Split(receiptContent, "\%n\%n")
            Dim mtch As Match
            For Each line As String In lines
                oPort.WriteLine(LineText("", False, False, 0, 1, 56))
                ' Group 3 must end with ";", which an escaped tag supplies: "Voucher%n-----%nPIN:
                ' &lt;b&gt;1234&lt;/b&gt;%nThanks" yields "Voucher", "-----", "PIN:
                ' &lt;b&gt;1234&lt;/b&gt;" and "Thanks".
                mtch = Regex.Match(line, "(.*)\%n(-.*-)\%n(.*;)\%n(.*)")
                If mtch.Success Then
                    oPort.WriteLine(LineText(mtch.Groups(1).Value, False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(mtch.Groups(2).Value, False, False, 0, 1, 56))
                    If mtch.Groups(3).Value.Contains("&lt;b&gt;") Then

                        ' Splits the line around the escaped bold tags; for the example above the
                        ' parts are "PIN: ", "1234" and "", written with Write on one line and
                        ' ended by the empty WriteLine.
                        Dim subMtch As Match = Regex.Match(mtch.Groups(3).Value, "(.*)&lt;b&gt;(.*)&lt;/b&gt;(.*)")


                        oPort.Write(LineText(subMtch.Groups(1).Value.ToString, False, False, 0, 1, 56))
                        oPort.Write(LineText(subMtch.Groups(2).Value.ToString, True, False, 0, 1, 56))
                        oPort.Write(LineText(subMtch.Groups(3).Value.ToString, False, False, 0, 1, 56))
                        oPort.WriteLine("")
                    Else
                        oPort.WriteLine(LineText(mtch.Groups(3).Value, False, False, 0, 1, 56))
                    End If

                    ' Removes any %n left in the last group, which runs to the end of the block.
                    oPort.WriteLine(LineText(mtch.Groups(4).Value.Replace("%n", ""), False, False, 0, 1, 56))
                Else
                    ' Blocks not matching the four-part pattern are printed as one line with %n
                    ' turned into spaces, using the same bold handling.
                    line = Regex.Replace(line, "\%n", " ")
                    If line.Contains("&lt;b&gt;") Then
                        Dim subMtch As Match = Regex.Match(line, "(.*)&lt;b&gt;(.*)&lt;/b&gt;(.*)")
                        oPort.Write(LineText(subMtch.Groups(1).Value.ToString, False, False, 0, 1, 56))
                        oPort.Write(LineText(subMtch.Groups(2).Value.ToString, True, False, 0, 1, 56))
                        oPort.Write(LineText(subMtch.Groups(3).Value.ToString, False, False, 0, 1, 56))
                        oPort.WriteLine("")
                    Else
                        oPort.WriteLine(LineText(line, False, False, 0, 1, 56))
                    End If

                End If


            Next


            ' The cut is issued only after every block has been written.
            PartialCut(oPort, 1)
        Catch ex As Exception
            MsgBox("E-topup voucher printing failed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            Throw ex
        Finally
            ' Runs on success and after a rethrow alike, releasing the port even if Open failed.
            oPort.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Configures the shared oPort: port name and baud rate from ComPort and BaudRate, 8 data bits,
    ''' one stop bit, no parity, 4000-byte buffers, and null bytes kept in received data. oPort must
    ''' already be assigned, and it must not be open, since SerialPort refuses a port name change
    ''' while open.
    ''' </summary>
    Public Sub SetPortDetails()

        Try


            oPort.PortName = ComPort
            oPort.DataBits = 8
            oPort.BaudRate = BaudRate
            oPort.StopBits = StopBits.One
            oPort.Parity = Parity.None
            oPort.WriteBufferSize = 4000
            oPort.ReadBufferSize = 4000
            oPort.DiscardNull = False
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

End Class
